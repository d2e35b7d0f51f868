namespace EvlaTix.ToolMakerShareAnalyze.Resources {
    /// <summary>
    ///   ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    /// </summary>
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
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("EvlaTix.ToolMakerShareAnalyze.Resources.CommonResString", typeof(CommonResString).Assembly);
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
        
        internal static string ShareGraphForm_1_EN {
            get {
                return ResourceManager.GetString("ShareGraphForm_1_EN", resourceCulture);
            }
        }
        
        internal static string ShareGraphForm_1_JP {
            get {
                return ResourceManager.GetString("ShareGraphForm_1_JP", resourceCulture);
            }
        }
        
        internal static string ShareGraphForm_10_EN {
            get {
                return ResourceManager.GetString("ShareGraphForm_10_EN", resourceCulture);
            }
        }
        
        internal static string ShareGraphForm_10_JP {
            get {
                return ResourceManager.GetString("ShareGraphForm_10_JP", resourceCulture);
            }
        }
        
        internal static string ShareGraphForm_11_EN {
            get {
                return ResourceManager.GetString("ShareGraphForm_11_EN", resourceCulture);
            }
        }
        
        internal static string ShareGraphForm_11_JP {
            get {
                return ResourceManager.GetString("ShareGraphForm_11_JP", resourceCulture);
            }
        }
        
        internal static string ShareGraphForm_12_EN {
            get {
                return ResourceManager.GetString("ShareGraphForm_12_EN", resourceCulture);
            }
        }
        
        internal static string ShareGraphForm_12_JP {
            get {
                return ResourceManager.GetString("ShareGraphForm_12_JP", resourceCulture);
            }
        }
        
        internal static string ShareGraphForm_13_EN {
            get {
                return ResourceManager.GetString("ShareGraphForm_13_EN", resourceCulture);
            }
        }
        
        internal static string ShareGraphForm_13_JP {
            get {
                return ResourceManager.GetString("ShareGraphForm_13_JP", resourceCulture);
            }
        }
        
        internal static string ShareGraphForm_14_EN {
            get {
                return ResourceManager.GetString("ShareGraphForm_14_EN", resourceCulture);
            }
        }
        
        internal static string ShareGraphForm_14_JP {
            get {
                return ResourceManager.GetString("ShareGraphForm_14_JP", resourceCulture);
            }
        }
        
        internal static string ShareGraphForm_15_EN {
            get {
                return ResourceManager.GetString("ShareGraphForm_15_EN", resourceCulture);
            }
        }
        
        internal static string ShareGraphForm_15_JP {
            get {
                return ResourceManager.GetString("ShareGraphForm_15_JP", resourceCulture);
            }
        }
        
        internal static string ShareGraphForm_2_EN {
            get {
                return ResourceManager.GetString("ShareGraphForm_2_EN", resourceCulture);
            }
        }
        
        internal static string ShareGraphForm_2_JP {
            get {
                return ResourceManager.GetString("ShareGraphForm_2_JP", resourceCulture);
            }
        }
        
        internal static string ShareGraphForm_3_EN {
            get {
                return ResourceManager.GetString("ShareGraphForm_3_EN", resourceCulture);
            }
        }
        
        internal static string ShareGraphForm_3_JP {
            get {
                return ResourceManager.GetString("ShareGraphForm_3_JP", resourceCulture);
            }
        }
        
        internal static string ShareGraphForm_4_EN {
            get {
                return ResourceManager.GetString("ShareGraphForm_4_EN", resourceCulture);
            }
        }
        
        internal static string ShareGraphForm_4_JP {
            get {
                return ResourceManager.GetString("ShareGraphForm_4_JP", resourceCulture);
            }
        }
        
        internal static string ShareGraphForm_5_EN {
            get {
                return ResourceManager.GetString("ShareGraphForm_5_EN", resourceCulture);
            }
        }
        
        internal static string ShareGraphForm_5_JP {
            get {
                return ResourceManager.GetString("ShareGraphForm_5_JP", resourceCulture);
            }
        }
        
        internal static string ShareGraphForm_6_EN {
            get {
                return ResourceManager.GetString("ShareGraphForm_6_EN", resourceCulture);
            }
        }
        
        internal static string ShareGraphForm_6_JP {
            get {
                return ResourceManager.GetString("ShareGraphForm_6_JP", resourceCulture);
            }
        }
        
        internal static string ShareGraphForm_7_EN {
            get {
                return ResourceManager.GetString("ShareGraphForm_7_EN", resourceCulture);
            }
        }
        
        internal static string ShareGraphForm_7_JP {
            get {
                return ResourceManager.GetString("ShareGraphForm_7_JP", resourceCulture);
            }
        }
        
        internal static string ShareGraphForm_8_EN {
            get {
                return ResourceManager.GetString("ShareGraphForm_8_EN", resourceCulture);
            }
        }
        
        internal static string ShareGraphForm_8_JP {
            get {
                return ResourceManager.GetString("ShareGraphForm_8_JP", resourceCulture);
            }
        }
        
        internal static string ShareGraphForm_9_EN {
            get {
                return ResourceManager.GetString("ShareGraphForm_9_EN", resourceCulture);
            }
        }
        
        internal static string ShareGraphForm_9_JP {
            get {
                return ResourceManager.GetString("ShareGraphForm_9_JP", resourceCulture);
            }
        }
        
        internal static string ToolMakerShareSeq_1_EN {
            get {
                return ResourceManager.GetString("ToolMakerShareSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string ToolMakerShareSeq_1_JP {
            get {
                return ResourceManager.GetString("ToolMakerShareSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string ToolMakerShareSeq_2_EN {
            get {
                return ResourceManager.GetString("ToolMakerShareSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string ToolMakerShareSeq_2_JP {
            get {
                return ResourceManager.GetString("ToolMakerShareSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string ToolMakerShareSeq_3_EN {
            get {
                return ResourceManager.GetString("ToolMakerShareSeq_3_EN", resourceCulture);
            }
        }
        
        internal static string ToolMakerShareSeq_3_JP {
            get {
                return ResourceManager.GetString("ToolMakerShareSeq_3_JP", resourceCulture);
            }
        }
        
        internal static string ToolMakerShareSeq_4_EN {
            get {
                return ResourceManager.GetString("ToolMakerShareSeq_4_EN", resourceCulture);
            }
        }
        
        internal static string ToolMakerShareSeq_4_JP {
            get {
                return ResourceManager.GetString("ToolMakerShareSeq_4_JP", resourceCulture);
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
