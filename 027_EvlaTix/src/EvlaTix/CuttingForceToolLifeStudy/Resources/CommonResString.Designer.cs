namespace EvlaTix.CuttingForceToolLifeStudy.Resources {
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
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("EvlaTix.CuttingForceToolLifeStudy.Resources.CommonResString", typeof(CommonResString).Assembly);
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
        
        /// <summary>
        ///   「切削力による工具寿命の推移」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string _CuttingForceToolLifeStudy_EN {
            get {
                return ResourceManager.GetString("_CuttingForceToolLifeStudy_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「切削力による工具寿命の推移」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string _CuttingForceToolLifeStudy_JP {
            get {
                return ResourceManager.GetString("_CuttingForceToolLifeStudy_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「ERROR」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string _Error_EN {
            get {
                return ResourceManager.GetString("_Error_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「ERROR」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string _Error_JP {
            get {
                return ResourceManager.GetString("_Error_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「切削力による工具寿命の推移」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_1_EN {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「切削力による工具寿命の推移」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_1_JP {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「以上の範囲を削除しますか？」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_10_EN {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_10_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「以上の範囲を削除しますか？」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_10_JP {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_10_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「選択範囲を引き伸ばす」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_11_EN {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_11_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「選択範囲を引き伸ばす」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_11_JP {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_11_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「引き伸ばし」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_12_EN {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_12_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「引き伸ばし」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_12_JP {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_12_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「全範囲表示に戻す」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_13_EN {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_13_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「全範囲表示に戻す」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_13_JP {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_13_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「保存する」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_14_EN {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_14_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「保存する」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_14_JP {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_14_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「移動完了」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_15_EN {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_15_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「移動完了」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_15_JP {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_15_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「移動範囲がありません」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_16_EN {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_16_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「移動範囲がありません」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_16_JP {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_16_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「リサイズ完了」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_17_EN {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_17_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「リサイズ完了」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_17_JP {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_17_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「リサイズ範囲がありません」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_18_EN {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_18_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「リサイズ範囲がありません」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_18_JP {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_18_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「マシン番号がNullか設定されていません」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_2_EN {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「マシン番号がNullか設定されていません」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_2_JP {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「現在の検索結果では検索条件の設定はできません」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_3_EN {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「現在の検索結果では検索条件の設定はできません」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_3_JP {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「現在選択している範囲のデータを削除しますか？」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_4_EN {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「現在選択している範囲のデータを削除しますか？」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_4_JP {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「工具が選択されていません」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_5_EN {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「工具が選択されていません」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_5_JP {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「初刃」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_6_EN {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_6_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「初刃」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_6_JP {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_6_JP", resourceCulture);
            }
        }
        
        internal static string CuttingForceToolLifeForm_7_EN {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_7_EN", resourceCulture);
            }
        }
        
        internal static string CuttingForceToolLifeForm_7_JP {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_7_JP", resourceCulture);
            }
        }
        
        internal static string CuttingForceToolLifeForm_8_EN {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_8_EN", resourceCulture);
            }
        }
        
        internal static string CuttingForceToolLifeForm_8_JP {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「以下の範囲を削除しますか？」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_9_EN {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_9_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「以下の範囲を削除しますか？」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string CuttingForceToolLifeForm_9_JP {
            get {
                return ResourceManager.GetString("CuttingForceToolLifeForm_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「この工具は交換履歴に存在しません」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DatabaseData_1_EN {
            get {
                return ResourceManager.GetString("DatabaseData_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「この工具は交換履歴に存在しません」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DatabaseData_1_JP {
            get {
                return ResourceManager.GetString("DatabaseData_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「マシン番号がNullか設定されていません」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string Seq_1_EN {
            get {
                return ResourceManager.GetString("Seq_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「マシン番号がNullか設定されていません」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string Seq_1_JP {
            get {
                return ResourceManager.GetString("Seq_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「工具番号がNullか設定されていません」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string Seq_2_EN {
            get {
                return ResourceManager.GetString("Seq_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「工具番号がNullか設定されていません」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string Seq_2_JP {
            get {
                return ResourceManager.GetString("Seq_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「データ検索中」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string Seq_3_EN {
            get {
                return ResourceManager.GetString("Seq_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「データ検索中」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string Seq_3_JP {
            get {
                return ResourceManager.GetString("Seq_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「切削力による工具寿命の推移」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string ViewerPlugin_1_EN {
            get {
                return ResourceManager.GetString("ViewerPlugin_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「切削力による工具寿命の推移」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string ViewerPlugin_1_JP {
            get {
                return ResourceManager.GetString("ViewerPlugin_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「切削力による工具寿命の推移を表示します」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string ViewerPlugin_2_EN {
            get {
                return ResourceManager.GetString("ViewerPlugin_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   「切削力による工具寿命の推移を表示します」 に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string ViewerPlugin_2_JP {
            get {
                return ResourceManager.GetString("ViewerPlugin_2_JP", resourceCulture);
            }
        }
    }
}
