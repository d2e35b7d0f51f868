namespace EvlaTix.WorkEnvironmentAndonPlugin.Resources {
    using System;
    
    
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
        ///   このクラスによって使用されるキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("EvlaTix.WorkEnvironmentAndonPlugin.Resources.CommonResStrin" +
                            "g", typeof(CommonResString).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   現在のスレッドの CurrentUICulture プロパティをオーバーライドします。
        ///   すべてのリソース参照に対するこのクラスによって使用されます。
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
        ///   Set the Address and name of the Generating Equipment あ_0093 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AndonForm_1_EN {
            get {
                return ResourceManager.GetString("AndonForm_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Set the Address and name of the Generating Equipment あ_0091 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AndonForm_1_JP {
            get {
                return ResourceManager.GetString("AndonForm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Data not being sent から_0093 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AndonForm_2_EN {
            get {
                return ResourceManager.GetString("AndonForm_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Data not being sent から_0091 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AndonForm_2_JP {
            get {
                return ResourceManager.GetString("AndonForm_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Initial Information に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AndonForm_3_EN {
            get {
                return ResourceManager.GetString("AndonForm_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   初期情報に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AndonForm_3_JP {
            get {
                return ResourceManager.GetString("AndonForm_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Andon Form に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AndonSeq_1_EN {
            get {
                return ResourceManager.GetString("AndonSeq_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   アンドンフォームに類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AndonSeq_1_JP {
            get {
                return ResourceManager.GetString("AndonSeq_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   エリア別画面へ戻る に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AndonSeq_2_EN {
            get {
                return ResourceManager.GetString("AndonSeq_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   エリア別画面へ戻る に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AndonSeq_2_JP {
            get {
                return ResourceManager.GetString("AndonSeq_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   This can be used to check the current state of work に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AndonSeq_3_EN {
            get {
                return ResourceManager.GetString("AndonSeq_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   作業現場の現状確認が可能です に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AndonSeq_3_JP {
            get {
                return ResourceManager.GetString("AndonSeq_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Graph Display de に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string GraphConfigForm_1_EN {
            get {
                return ResourceManager.GetString("GraphConfigForm_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   グラフ表示期間に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string GraphConfigForm_1_JP {
            get {
                return ResourceManager.GetString("GraphConfigForm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Heat hazard light color place に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string GraphConfigForm_10_EN {
            get {
                return ResourceManager.GetString("GraphConfigForm_10_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   暑さ危険度の色表示箇所に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string GraphConfigForm_10_JP {
            get {
                return ResourceManager.GetString("GraphConfigForm_10_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Vertical Axis の Upper limit value に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string GraphConfigForm_2_EN {
            get {
                return ResourceManager.GetString("GraphConfigForm_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   縦軸最大値に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string GraphConfigForm_2_JP {
            get {
                return ResourceManager.GetString("GraphConfigForm_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Temperature Color Specification に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string GraphConfigForm_3_EN {
            get {
                return ResourceManager.GetString("GraphConfigForm_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   温度色指定Temperature Color Specificationに類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string GraphConfigForm_3_JP {
            get {
                return ResourceManager.GetString("GraphConfigForm_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Humidity Color Specification に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string GraphConfigForm_4_EN {
            get {
                return ResourceManager.GetString("GraphConfigForm_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   湿度色指定Humidity Color Specificationに類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string GraphConfigForm_4_JP {
            get {
                return ResourceManager.GetString("GraphConfigForm_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   WBGT Color Specification に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string GraphConfigForm_5_EN {
            get {
                return ResourceManager.GetString("GraphConfigForm_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   WBGT色指定WBGT Color Specificationに類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string GraphConfigForm_5_JP {
            get {
                return ResourceManager.GetString("GraphConfigForm_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Heat hazard light flashing display に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string GraphConfigForm_6_EN {
            get {
                return ResourceManager.GetString("GraphConfigForm_6_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   暑さ危険度の点滅表示に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string GraphConfigForm_6_JP {
            get {
                return ResourceManager.GetString("GraphConfigForm_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Site monitoring に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string GraphConfigForm_7_EN {
            get {
                return ResourceManager.GetString("GraphConfigForm_7_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   現場の監視に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string GraphConfigForm_7_JP {
            get {
                return ResourceManager.GetString("GraphConfigForm_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Temperature: Solid line のような線 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string GraphConfigForm_8_EN {
            get {
                return ResourceManager.GetString("GraphConfigForm_8_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   温度：実線のような線に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string GraphConfigForm_8_JP {
            get {
                return ResourceManager.GetString("GraphConfigForm_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Temperature: Broken line のような線 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string GraphConfigForm_9_EN {
            get {
                return ResourceManager.GetString("GraphConfigForm_9_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   温度：破線のような線に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string GraphConfigForm_9_JP {
            get {
                return ResourceManager.GetString("GraphConfigForm_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sensor &quot;$P!&quot;&lt;Trend $P1T..$P1J&gt; に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string SensorDataGraph_1_EN {
            get {
                return ResourceManager.GetString("SensorDataGraph_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   センサ「$P!」＜推移$P1T～$P1J＞に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string SensorDataGraph_1_JP {
            get {
                return ResourceManager.GetString("SensorDataGraph_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   $P1 $P2 to $P3 $P4 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string SensorDataGraph_2_EN {
            get {
                return ResourceManager.GetString("SensorDataGraph_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   $P1 $P2 ～ $P3 $P4に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string SensorDataGraph_2_JP {
            get {
                return ResourceManager.GetString("SensorDataGraph_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sensor &lt;Sensor Name&gt; に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string SensorDataResult_1_EN {
            get {
                return ResourceManager.GetString("SensorDataResult_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   センサ＜センサ名＞に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string SensorDataResult_1_JP {
            get {
                return ResourceManager.GetString("SensorDataResult_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Recorded at 00:00:00 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string SensorDataResult_2_EN {
            get {
                return ResourceManager.GetString("SensorDataResult_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   記録時刻00:00:00に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string SensorDataResult_2_JP {
            get {
                return ResourceManager.GetString("SensorDataResult_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Work Environment Andon に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string ViewerPlugin_1_EN {
            get {
                return ResourceManager.GetString("ViewerPlugin_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   作業環境アンドンに類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string ViewerPlugin_1_JP {
            get {
                return ResourceManager.GetString("ViewerPlugin_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Andon 作業現場の環境状況の確認が可能です に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string ViewerPlugin_2_EN {
            get {
                return ResourceManager.GetString("ViewerPlugin_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   アンドン 　作業現場の環境状況の確認が可能です に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string ViewerPlugin_2_JP {
            get {
                return ResourceManager.GetString("ViewerPlugin_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Temperature に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string WbgtHeatIndex_1_EN {
            get {
                return ResourceManager.GetString("WbgtHeatIndex_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   温度に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string WbgtHeatIndex_1_JP {
            get {
                return ResourceManager.GetString("WbgtHeatIndex_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Humidity に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string WbgtHeatIndex_2_EN {
            get {
                return ResourceManager.GetString("WbgtHeatIndex_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   湿度に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string WbgtHeatIndex_2_JP {
            get {
                return ResourceManager.GetString("WbgtHeatIndex_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   WBGT に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string WbgtHeatIndex_3_EN {
            get {
                return ResourceManager.GetString("WbgtHeatIndex_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   WBGTに類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string WbgtHeatIndex_3_JP {
            get {
                return ResourceManager.GetString("WbgtHeatIndex_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   摂氏 に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string WbgtHeatIndex_4_EN {
            get {
                return ResourceManager.GetString("WbgtHeatIndex_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   摂氏に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string WbgtHeatIndex_4_JP {
            get {
                return ResourceManager.GetString("WbgtHeatIndex_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   ％ に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string WbgtHeatIndex_5_EN {
            get {
                return ResourceManager.GetString("WbgtHeatIndex_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   ％に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string WbgtHeatIndex_5_JP {
            get {
                return ResourceManager.GetString("WbgtHeatIndex_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Degree Celsius に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string WbgtHeatIndex_6_EN {
            get {
                return ResourceManager.GetString("WbgtHeatIndex_6_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   ℃に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string WbgtHeatIndex_6_JP {
            get {
                return ResourceManager.GetString("WbgtHeatIndex_6_JP", resourceCulture);
            }
        }
    }
}
