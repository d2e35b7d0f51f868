namespace EvlaTix.McMaintenanceDashboardPlugin.Resources {
    /// <summary>
    ///   ローカライズされた文字列などを検索するための、型指定されたリソース クラスです。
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
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("EvlaTix.McMaintenanceDashboardPlugin.Resources.CommonResStrin" +
                            "g", typeof(CommonResString).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   上書きするには、現在のスレッドの CurrentUICulture プロパティを
        ///   上書きます。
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
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DashBoardGraphCtrl_1_EN {
            get {
                return ResourceManager.GetString("DashBoardGraphCtrl_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DashBoardGraphCtrl_1_JP {
            get {
                return ResourceManager.GetString("DashBoardGraphCtrl_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DashBoardGraphCtrl_10_EN {
            get {
                return ResourceManager.GetString("DashBoardGraphCtrl_10_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DashBoardGraphCtrl_10_JP {
            get {
                return ResourceManager.GetString("DashBoardGraphCtrl_10_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DashBoardGraphCtrl_11_EN {
            get {
                return ResourceManager.GetString("DashBoardGraphCtrl_11_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DashBoardGraphCtrl_11_JP {
            get {
                return ResourceManager.GetString("DashBoardGraphCtrl_11_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DashBoardGraphCtrl_12_EN {
            get {
                return ResourceManager.GetString("DashBoardGraphCtrl_12_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DashBoardGraphCtrl_12_JP {
            get {
                return ResourceManager.GetString("DashBoardGraphCtrl_12_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DashBoardGraphCtrl_13_EN {
            get {
                return ResourceManager.GetString("DashBoardGraphCtrl_13_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DashBoardGraphCtrl_13_JP {
            get {
                return ResourceManager.GetString("DashBoardGraphCtrl_13_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DashBoardGraphCtrl_14_EN {
            get {
                return ResourceManager.GetString("DashBoardGraphCtrl_14_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DashBoardGraphCtrl_14_JP {
            get {
                return ResourceManager.GetString("DashBoardGraphCtrl_14_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DashBoardGraphCtrl_15_EN {
            get {
                return ResourceManager.GetString("DashBoardGraphCtrl_15_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DashBoardGraphCtrl_15_JP {
            get {
                return ResourceManager.GetString("DashBoardGraphCtrl_15_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DashBoardGraphCtrl_2_EN {
            get {
                return ResourceManager.GetString("DashBoardGraphCtrl_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DashBoardGraphCtrl_2_JP {
            get {
                return ResourceManager.GetString("DashBoardGraphCtrl_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DashBoardGraphCtrl_3_EN {
            get {
                return ResourceManager.GetString("DashBoardGraphCtrl_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DashBoardGraphCtrl_3_JP {
            get {
                return ResourceManager.GetString("DashBoardGraphCtrl_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DashBoardGraphCtrl_4_EN {
            get {
                return ResourceManager.GetString("DashBoardGraphCtrl_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DashBoardGraphCtrl_4_JP {
            get {
                return ResourceManager.GetString("DashBoardGraphCtrl_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DashBoardGraphCtrl_5_EN {
            get {
                return ResourceManager.GetString("DashBoardGraphCtrl_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DashBoardGraphCtrl_5_JP {
            get {
                return ResourceManager.GetString("DashBoardGraphCtrl_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DashBoardGraphCtrl_6_EN {
            get {
                return ResourceManager.GetString("DashBoardGraphCtrl_6_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DashBoardGraphCtrl_6_JP {
            get {
                return ResourceManager.GetString("DashBoardGraphCtrl_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DashBoardGraphCtrl_7_EN {
            get {
                return ResourceManager.GetString("DashBoardGraphCtrl_7_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DashBoardGraphCtrl_7_JP {
            get {
                return ResourceManager.GetString("DashBoardGraphCtrl_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DashBoardGraphCtrl_8_EN {
            get {
                return ResourceManager.GetString("DashBoardGraphCtrl_8_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DashBoardGraphCtrl_8_JP {
            get {
                return ResourceManager.GetString("DashBoardGraphCtrl_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DashBoardGraphCtrl_9_EN {
            get {
                return ResourceManager.GetString("DashBoardGraphCtrl_9_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string DashBoardGraphCtrl_9_JP {
            get {
                return ResourceManager.GetString("DashBoardGraphCtrl_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string McMaintenanceDashBoardForm_1_EN {
            get {
                return ResourceManager.GetString("McMaintenanceDashBoardForm_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string McMaintenanceDashBoardForm_1_JP {
            get {
                return ResourceManager.GetString("McMaintenanceDashBoardForm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string McMaintenanceDashBoardForm_10_EN {
            get {
                return ResourceManager.GetString("McMaintenanceDashBoardForm_10_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string McMaintenanceDashBoardForm_10_JP {
            get {
                return ResourceManager.GetString("McMaintenanceDashBoardForm_10_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string McMaintenanceDashBoardForm_2_EN {
            get {
                return ResourceManager.GetString("McMaintenanceDashBoardForm_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string McMaintenanceDashBoardForm_2_JP {
            get {
                return ResourceManager.GetString("McMaintenanceDashBoardForm_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string McMaintenanceDashBoardForm_3_EN {
            get {
                return ResourceManager.GetString("McMaintenanceDashBoardForm_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string McMaintenanceDashBoardForm_3_JP {
            get {
                return ResourceManager.GetString("McMaintenanceDashBoardForm_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string McMaintenanceDashBoardForm_4_EN {
            get {
                return ResourceManager.GetString("McMaintenanceDashBoardForm_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string McMaintenanceDashBoardForm_4_JP {
            get {
                return ResourceManager.GetString("McMaintenanceDashBoardForm_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string McMaintenanceDashBoardForm_5_EN {
            get {
                return ResourceManager.GetString("McMaintenanceDashBoardForm_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string McMaintenanceDashBoardForm_5_JP {
            get {
                return ResourceManager.GetString("McMaintenanceDashBoardForm_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string McMaintenanceDashBoardForm_6_EN {
            get {
                return ResourceManager.GetString("McMaintenanceDashBoardForm_6_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string McMaintenanceDashBoardForm_6_JP {
            get {
                return ResourceManager.GetString("McMaintenanceDashBoardForm_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string McMaintenanceDashBoardForm_7_EN {
            get {
                return ResourceManager.GetString("McMaintenanceDashBoardForm_7_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string McMaintenanceDashBoardForm_7_JP {
            get {
                return ResourceManager.GetString("McMaintenanceDashBoardForm_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string McMaintenanceDashBoardForm_8_EN {
            get {
                return ResourceManager.GetString("McMaintenanceDashBoardForm_8_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string McMaintenanceDashBoardForm_8_JP {
            get {
                return ResourceManager.GetString("McMaintenanceDashBoardForm_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string McMaintenanceDashBoardForm_9_EN {
            get {
                return ResourceManager.GetString("McMaintenanceDashBoardForm_9_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string McMaintenanceDashBoardForm_9_JP {
            get {
                return ResourceManager.GetString("McMaintenanceDashBoardForm_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string McMaintenanceDashboardSeq_1_EN {
            get {
                return ResourceManager.GetString("McMaintenanceDashboardSeq_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string McMaintenanceDashboardSeq_1_JP {
            get {
                return ResourceManager.GetString("McMaintenanceDashboardSeq_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string McMaintenanceDashboardSeq_2_EN {
            get {
                return ResourceManager.GetString("McMaintenanceDashboardSeq_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string McMaintenanceDashboardSeq_2_JP {
            get {
                return ResourceManager.GetString("McMaintenanceDashboardSeq_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string McMaintenanceDashboardSeq_3_EN {
            get {
                return ResourceManager.GetString("McMaintenanceDashboardSeq_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string McMaintenanceDashboardSeq_3_JP {
            get {
                return ResourceManager.GetString("McMaintenanceDashboardSeq_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string ViewerPlugin_1_EN {
            get {
                return ResourceManager.GetString("ViewerPlugin_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string ViewerPlugin_1_JP {
            get {
                return ResourceManager.GetString("ViewerPlugin_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string ViewerPlugin_2_EN {
            get {
                return ResourceManager.GetString("ViewerPlugin_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [N/A] に類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string ViewerPlugin_2_JP {
            get {
                return ResourceManager.GetString("ViewerPlugin_2_JP", resourceCulture);
            }
        }
    }
}
