namespace EvlaTix.KMV.Resources {
    
    
    /// <summary>
    ///   指定された型の、ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder クラスが ResGen
    // または Visual Studio のようなツールを使用して自動生成されました。
    // メンバーを追加または削除するには、.ResX ファイルを編集して、/str オプションと共に
    // ResGen を実行し直すか、または VS プロジェクトをビルドし直します。
    internal partial class CommonResString {

        /// <summary>
        ///   <aggregateColumns_80>Mfg request no</aggregateColumns_80> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_80_EN {
            get {
                return ResourceManager.GetString("AggregateColumns_80_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_80>製造依頼番号</aggregateColumns_80> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_80_JP {
            get {
                return ResourceManager.GetString("AggregateColumns_80_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_81>User name</aggregateColumns_81> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_81_EN {
            get {
                return ResourceManager.GetString("AggregateColumns_81_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_81>ログイン名</aggregateColumns_81> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_81_JP {
            get {
                return ResourceManager.GetString("AggregateColumns_81_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_82>Control Software Version</aggregateColumns_82> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_82_EN {
            get {
                return ResourceManager.GetString("AggregateColumns_82_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_82>制御プログラムバージョン</aggregateColumns_82> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_82_JP {
            get {
                return ResourceManager.GetString("AggregateColumns_82_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_83>Hydraulic</aggregateColumns_83> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_83_EN {
            get {
                return ResourceManager.GetString("AggregateColumns_83_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_83>油圧</aggregateColumns_83> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_83_JP {
            get {
                return ResourceManager.GetString("AggregateColumns_83_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_84>Raw Data End</aggregateColumns_84> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_84_EN {
            get {
                return ResourceManager.GetString("AggregateColumns_84_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_84>生データ EOF</aggregateColumns_84> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_84_JP {
            get {
                return ResourceManager.GetString("AggregateColumns_84_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_85>Standard Version NonConformity</aggregateColumns_85> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_85_EN {
            get {
                return ResourceManager.GetString("AggregateColumns_85_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_85>標準プログラムバージョン 不整合</aggregateColumns_85> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_85_JP {
            get {
                return ResourceManager.GetString("AggregateColumns_85_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_86>Standard Version No On Database</aggregateColumns_86> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_86_EN {
            get {
                return ResourceManager.GetString("AggregateColumns_86_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_86>標準プログラムバージョン 未登録</aggregateColumns_86> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_86_JP {
            get {
                return ResourceManager.GetString("AggregateColumns_86_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_87>Standard Version No On Control Software</aggregateColumns_87> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_87_EN {
            get {
                return ResourceManager.GetString("AggregateColumns_87_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_87>標準プログラムバージョン 制御プログラム未確認</aggregateColumns_87> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_87_JP {
            get {
                return ResourceManager.GetString("AggregateColumns_87_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_88>Nominal Version NonConformity</aggregateColumns_88> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_88_EN {
            get {
                return ResourceManager.GetString("AggregateColumns_88_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_88>呼称プログラムバージョン 不整合</aggregateColumns_88> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_88_JP {
            get {
                return ResourceManager.GetString("AggregateColumns_88_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_89>Nominal Version No On Database</aggregateColumns_89> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_89_EN {
            get {
                return ResourceManager.GetString("AggregateColumns_89_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_89>呼称プログラムバージョン 未登録</aggregateColumns_89> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_89_JP {
            get {
                return ResourceManager.GetString("AggregateColumns_89_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_9>Setup Start DateTime</aggregateColumns_9> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_9_EN {
            get {
                return ResourceManager.GetString("AggregateColumns_9_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_9>段取開始日時</aggregateColumns_9> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_9_JP {
            get {
                return ResourceManager.GetString("AggregateColumns_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_90>Nominal Version No On Control Software</aggregateColumns_90> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_90_EN {
            get {
                return ResourceManager.GetString("AggregateColumns_90_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_90>呼称プログラムバージョン 制御プログラム未確認</aggregateColumns_90> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_90_JP {
            get {
                return ResourceManager.GetString("AggregateColumns_90_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_91>NC Check Result</aggregateColumns_91> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_91_EN {
            get {
                return ResourceManager.GetString("AggregateColumns_91_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_91>NCチェック結果</aggregateColumns_91> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_91_JP {
            get {
                return ResourceManager.GetString("AggregateColumns_91_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_92>Variation from Standard</aggregateColumns_92> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_92_EN {
            get {
                return ResourceManager.GetString("AggregateColumns_92_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_92>標準偏差</aggregateColumns_92> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_92_JP {
            get {
                return ResourceManager.GetString("AggregateColumns_92_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_93>Milling Area Displacement</aggregateColumns_93> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_93_EN {
            get {
                return ResourceManager.GetString("AggregateColumns_93_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_93>加工エリア変位量</aggregateColumns_93> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_93_JP {
            get {
                return ResourceManager.GetString("AggregateColumns_93_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_94>Machining Area Logging Check</aggregateColumns_94> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_94_EN {
            get {
                return ResourceManager.GetString("AggregateColumns_94_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_94>加工エリアの記録チェック</aggregateColumns_94> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_94_JP {
            get {
                return ResourceManager.GetString("AggregateColumns_94_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_95>Machining Logging Sevirity Check</aggregateColumns_95> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_95_EN {
            get {
                return ResourceManager.GetString("AggregateColumns_95_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_95>加工ログ深刻度チェック</aggregateColumns_95> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_95_JP {
            get {
                return ResourceManager.GetString("AggregateColumns_95_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_96>Machining Area Variation Check</aggregateColumns_96> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_96_EN {
            get {
                return ResourceManager.GetString("AggregateColumns_96_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_96>加工エリアの変位チェック</aggregateColumns_96> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_96_JP {
            get {
                return ResourceManager.GetString("AggregateColumns_96_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_97>Tool Change Timeout Check</aggregateColumns_97> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_97_EN {
            get {
                return ResourceManager.GetString("AggregateColumns_97_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_97>工具交換タイムアウトチェック</aggregateColumns_97> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_97_JP {
            get {
                return ResourceManager.GetString("AggregateColumns_97_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_98>Standard Version Check</aggregateColumns_98> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_98_EN {
            get {
                return ResourceManager.GetString("AggregateColumns_98_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_98>標準プログラムバージョンチェック</aggregateColumns_98> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_98_JP {
            get {
                return ResourceManager.GetString("AggregateColumns_98_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_99>Nominal Version Check</aggregateColumns_99> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_99_EN {
            get {
                return ResourceManager.GetString("AggregateColumns_99_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aggregateColumns_99>呼称プログラムバージョン検査</aggregateColumns_99> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AggregateColumns_99_JP {
            get {
                return ResourceManager.GetString("AggregateColumns_99_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_1>NC Common - Alarm monitor event end flag</aiAlarmColumns_1> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_1_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_1>共通変数 - アラーム監視イベント終了フラグ</aiAlarmColumns_1> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_1_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_10>Overload Error R(P) P</aiAlarmColumns_10> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_10_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_10_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_10>過負荷エラー R軸(P軸) P軸フラグ</aiAlarmColumns_10> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_10_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_10_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_11>Overload Error R(P) R</aiAlarmColumns_11> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_11_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_11_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_11>過負荷エラー R軸(P軸) R軸フラグ</aiAlarmColumns_11> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_11_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_11_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_12>Overload Error Synchronous operation monitoring</aiAlarmColumns_12> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_12_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_12_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_12>過負荷エラー 同期動作監視</aiAlarmColumns_12> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_12_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_12_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_13>Servo Axis Position Detection Error Motor axis encoder of I/O Unit</aiAlarmColumns_13> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_13_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_13_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_13>I/O装置モータ軸エンコーダ サーボ軸 位置検出エラー</aiAlarmColumns_13> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_13_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_13_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_14>Servo Axis Position Detection Error Spindle</aiAlarmColumns_14> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_14_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_14_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_14>サーボ軸 位置検出エラー 主軸</aiAlarmColumns_14> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_14_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_14_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_15>Servo Axis Position Detection Error X</aiAlarmColumns_15> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_15_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_15_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_15>サーボ軸 位置検出エラー X軸</aiAlarmColumns_15> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_15_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_15_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_16>Servo Axis Position Detection Error Y</aiAlarmColumns_16> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_16_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_16_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_16>サーボ軸 位置検出エラー Y軸</aiAlarmColumns_16> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_16_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_16_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_17>Servo Axis Position Detection Error Z</aiAlarmColumns_17> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_17_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_17_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_17>サーボ軸 位置検出エラー Z軸</aiAlarmColumns_17> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_17_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_17_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_18>Servo Axis Position Detection Error R(P)</aiAlarmColumns_18> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_18_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_18_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_18>サーボ軸 位置検出エラー R軸(P軸)</aiAlarmColumns_18> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_18_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_18_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_19>Servo Axis Position Detection Error Q(R)</aiAlarmColumns_19> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_19_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_19_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_19>サーボ軸 位置検出エラー Q軸(R軸)</aiAlarmColumns_19> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_19_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_19_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_2>NC Common - Alarm monitor start flag/IV item control bit</aiAlarmColumns_2> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_2_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_2>共通変数 - アラーム監視開始フラグ/IV項目制御ビット</aiAlarmColumns_2> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_2_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_20>Servo Axis Position Detection Error M</aiAlarmColumns_20> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_20_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_20_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_20>サーボ軸 位置検出エラー M軸</aiAlarmColumns_20> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_20_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_20_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_21>Servo Axis Position Detection Error Synchronous operation monitoring</aiAlarmColumns_21> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_21_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_21_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_21>サーボ軸 位置検出エラー 同期動作監視</aiAlarmColumns_21> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_21_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_21_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_22>Excessive Speed Error Motor axis encoder of I/O Unit</aiAlarmColumns_22> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_22_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_22_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_22>I/O装置モータ軸エンコーダ 速度超過エラー</aiAlarmColumns_22> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_22_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_22_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_23>Excessive Speed Error Spindle</aiAlarmColumns_23> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_23_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_23_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_23>速度超過エラー 主軸</aiAlarmColumns_23> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_23_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_23_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_24>Excessive Speed Error X</aiAlarmColumns_24> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_24_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_24_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_24>速度超過エラー X軸</aiAlarmColumns_24> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_24_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_24_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_25>Excessive Speed Error Y</aiAlarmColumns_25> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_25_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_25_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_25>速度超過エラー Y軸</aiAlarmColumns_25> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_25_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_25_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_26>Excessive Speed Error Z</aiAlarmColumns_26> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_26_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_26_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_26>速度超過エラー Z軸</aiAlarmColumns_26> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_26_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_26_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_27>Excessive Speed Error R(P)</aiAlarmColumns_27> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_27_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_27_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_27>速度超過エラー R軸(P軸)</aiAlarmColumns_27> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_27_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_27_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_28>Excessive Speed Error Q(R)</aiAlarmColumns_28> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_28_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_28_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_28>速度超過エラー Q軸(R軸)</aiAlarmColumns_28> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_28_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_28_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_29>Excessive Speed Error M</aiAlarmColumns_29> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_29_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_29_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_29>速度超過エラー M軸</aiAlarmColumns_29> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_29_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_29_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_3>NC Common - Alarm monitor currently executing flag</aiAlarmColumns_3> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_3_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_3>共通変数 - アラーム監視実行中フラグ</aiAlarmColumns_3> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_3_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_30>Excessive Speed Error Synchronous operation monitoring</aiAlarmColumns_30> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_30_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_30_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_30>速度超過エラー 同期動作監視</aiAlarmColumns_30> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_30_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_30_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_31>Regenerative Resistor Over Current Error (regeneration block)</aiAlarmColumns_31> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_31_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_31_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_31>回生抵抗器電流過大エラー (回生ユニット)</aiAlarmColumns_31> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_31_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_31_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_32>Regenerative Resistor Overheat Error (regeneration block)</aiAlarmColumns_32> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_32_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_32_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_32>回生抵抗器過熱エラー (回生ユニット)</aiAlarmColumns_32> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_32_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_32_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_33>At Start-up, Regenerative Resistor Over Current Error (regeneration block)</aiAlarmColumns_33> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_33_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_33_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_33>起動時, 回生抵抗器電流過大エラー (回生ユニット)</aiAlarmColumns_33> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_33_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_33_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_34>At Start-up, Regenerative Resistor Overheat Error (regeneration block)</aiAlarmColumns_34> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_34_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_34_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_34>起動時, 回生抵抗器過熱エラー (回生ユニット)</aiAlarmColumns_34> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_34_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_34_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_35>Outermost Over travel Alarm</aiAlarmColumns_35> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_35_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_35_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_35>一番外側の オーバトラベルアラーム</aiAlarmColumns_35> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_35_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_35_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_4>NC Common - Alarm monitor result record end flag/Retrieval counter 2</aiAlarmColumns_4> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_4_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_4>共通変数 - アラーム監視結果記録終了フラグ/抜出カウンタ2</aiAlarmColumns_4> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_4_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_5>NC Common - Alarm monitor result record end flag/Retrieval counter 3</aiAlarmColumns_5> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_5_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_5>共通変数 - アラーム監視結果記録終了フラグ/抜出カウンタ3</aiAlarmColumns_5> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_5_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_6>Abnormal Counter Overshoot Error Motor axis encoder of I/O Unit</aiAlarmColumns_6> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_6_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_6_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_6>I/O装置モータ軸エンコーダ 外部パルスカウンタ異常エラー</aiAlarmColumns_6> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_6_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_7>Abnormal Counter Overshoot Error Spindle</aiAlarmColumns_7> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_7_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_7_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_7>外部パルスカウンタ異常エラー 主軸</aiAlarmColumns_7> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_7_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_8>Abnormal Counter Overshoot Error X</aiAlarmColumns_8> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_8_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_8_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_8>外部パルスカウンタ異常エラー X軸</aiAlarmColumns_8> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_8_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_9>Abnormal Counter Overshoot Error Y</aiAlarmColumns_9> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_9_EN {
            get {
                return ResourceManager.GetString("AiAlarmColumns_9_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <aiAlarmColumns_9>外部パルスカウンタ異常エラー Y軸</aiAlarmColumns_9> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AiAlarmColumns_9_JP {
            get {
                return ResourceManager.GetString("AiAlarmColumns_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <airCutForceInputForm_1>WorkWideth</airCutForceInputForm_1> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AirCutForceInputForm_1_EN {
            get {
                return ResourceManager.GetString("AirCutForceInputForm_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <airCutForceInputForm_1>ワーク幅</airCutForceInputForm_1> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AirCutForceInputForm_1_JP {
            get {
                return ResourceManager.GetString("AirCutForceInputForm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <airCutForceInputForm_10>Feed Speed[m/min]</airCutForceInputForm_10> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AirCutForceInputForm_10_EN {
            get {
                return ResourceManager.GetString("AirCutForceInputForm_10_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <airCutForceInputForm_10>送り速度[m/min]</airCutForceInputForm_10> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AirCutForceInputForm_10_JP {
            get {
                return ResourceManager.GetString("AirCutForceInputForm_10_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <airCutForceInputForm_11>AircutHeightY1</airCutForceInputForm_11> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AirCutForceInputForm_11_EN {
            get {
                return ResourceManager.GetString("AirCutForceInputForm_11_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <airCutForceInputForm_11>エアカット高さＹ１</airCutForceInputForm_11> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AirCutForceInputForm_11_JP {
            get {
                return ResourceManager.GetString("AirCutForceInputForm_11_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <airCutForceInputForm_12>AircutHeightY2</airCutForceInputForm_12> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AirCutForceInputForm_12_EN {
            get {
                return ResourceManager.GetString("AirCutForceInputForm_12_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <airCutForceInputForm_12>エアカット高さＹ２</airCutForceInputForm_12> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AirCutForceInputForm_12_JP {
            get {
                return ResourceManager.GetString("AirCutForceInputForm_12_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <airCutForceInputForm_2>CutParamThick</airCutForceInputForm_2> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AirCutForceInputForm_2_EN {
            get {
                return ResourceManager.GetString("AirCutForceInputForm_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <airCutForceInputForm_2>切削パラメータ長さ</airCutForceInputForm_2> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AirCutForceInputForm_2_JP {
            get {
                return ResourceManager.GetString("AirCutForceInputForm_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <airCutForceInputForm_3>ExtraHole</airCutForceInputForm_3> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AirCutForceInputForm_3_EN {
            get {
                return ResourceManager.GetString("AirCutForceInputForm_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <airCutForceInputForm_3>追加穴数</airCutForceInputForm_3> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AirCutForceInputForm_3_JP {
            get {
                return ResourceManager.GetString("AirCutForceInputForm_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <airCutForceInputForm_4>ExtraHoleSemi</airCutForceInputForm_4> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AirCutForceInputForm_4_EN {
            get {
                return ResourceManager.GetString("AirCutForceInputForm_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <airCutForceInputForm_4>追加半抜数</airCutForceInputForm_4> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AirCutForceInputForm_4_JP {
            get {
                return ResourceManager.GetString("AirCutForceInputForm_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <airCutForceInputForm_5>MaterialStrength</airCutForceInputForm_5> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AirCutForceInputForm_5_EN {
            get {
                return ResourceManager.GetString("AirCutForceInputForm_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <airCutForceInputForm_5>材料強度</airCutForceInputForm_5> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AirCutForceInputForm_5_JP {
            get {
                return ResourceManager.GetString("AirCutForceInputForm_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <airCutForceInputForm_6>PunchAndDieClearance</airCutForceInputForm_6> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AirCutForceInputForm_6_EN {
            get {
                return ResourceManager.GetString("AirCutForceInputForm_6_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <airCutForceInputForm_6>型のクリアランス</airCutForceInputForm_6> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AirCutForceInputForm_6_JP {
            get {
                return ResourceManager.GetString("AirCutForceInputForm_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <airCutForceInputForm_7>NumberOfPunches</airCutForceInputForm_7> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AirCutForceInputForm_7_EN {
            get {
                return ResourceManager.GetString("AirCutForceInputForm_7_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <airCutForceInputForm_7>実打数</airCutForceInputForm_7> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AirCutForceInputForm_7_JP {
            get {
                return ResourceManager.GetString("AirCutForceInputForm_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <airCutForceInputForm_8>WorkingAreaX</airCutForceInputForm_8> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AirCutForceInputForm_8_EN {
            get {
                return ResourceManager.GetString("AirCutForceInputForm_8_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <airCutForceInputForm_8>加工エリアＸ</airCutForceInputForm_8> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AirCutForceInputForm_8_JP {
            get {
                return ResourceManager.GetString("AirCutForceInputForm_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <airCutForceInputForm_9>Feed Pitch[mm]</airCutForceInputForm_9> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AirCutForceInputForm_9_EN {
            get {
                return ResourceManager.GetString("AirCutForceInputForm_9_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <airCutForceInputForm_9>送りピッチ[mm]</airCutForceInputForm_9> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AirCutForceInputForm_9_JP {
            get {
                return ResourceManager.GetString("AirCutForceInputForm_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dForm_1>NC Common Alarm monitor Event End Flag</alarm3dForm_1> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dForm_1_EN {
            get {
                return ResourceManager.GetString("Alarm3dForm_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dForm_1>NC共通変数 アラーム監視イベント終了フラグ</alarm3dForm_1> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dForm_1_JP {
            get {
                return ResourceManager.GetString("Alarm3dForm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dForm_2>MixingSeq</alarm3dForm_2> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dForm_2_EN {
            get {
                return ResourceManager.GetString("Alarm3dForm_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dForm_2>表示フォーム混合シーケンス</alarm3dForm_2> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dForm_2_JP {
            get {
                return ResourceManager.GetString("Alarm3dForm_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dMcSelect_1>mT^3 Series LH200M 800 World</alarm3dMcSelect_1> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dMcSelect_1_EN {
            get {
                return ResourceManager.GetString("Alarm3dMcSelect_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dMcSelect_1>mT^3 Series LH200M 800 ワールド</alarm3dMcSelect_1> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dMcSelect_1_JP {
            get {
                return ResourceManager.GetString("Alarm3dMcSelect_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dMcSelect_10>U3060</alarm3dMcSelect_10> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dMcSelect_10_EN {
            get {
                return ResourceManager.GetString("Alarm3dMcSelect_10_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dMcSelect_10>U3060</alarm3dMcSelect_10> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dMcSelect_10_JP {
            get {
                return ResourceManager.GetString("Alarm3dMcSelect_10_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dMcSelect_2>mT^3 Series LH200M 800 Y2 inclined Z-shaft</alarm3dMcSelect_2> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dMcSelect_2_EN {
            get {
                return ResourceManager.GetString("Alarm3dMcSelect_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dMcSelect_2>mT^3 Series LH200M 800 Y2 傾斜 z 軸</alarm3dMcSelect_2> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dMcSelect_2_JP {
            get {
                return ResourceManager.GetString("Alarm3dMcSelect_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dMcSelect_3>U80D</alarm3dMcSelect_3> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dMcSelect_3_EN {
            get {
                return ResourceManager.GetString("Alarm3dMcSelect_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dMcSelect_3>U80D</alarm3dMcSelect_3> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dMcSelect_3_JP {
            get {
                return ResourceManager.GetString("Alarm3dMcSelect_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dMcSelect_4>mu-8000S-1250</alarm3dMcSelect_4> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dMcSelect_4_EN {
            get {
                return ResourceManager.GetString("Alarm3dMcSelect_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dMcSelect_4>mu-8000S-1250</alarm3dMcSelect_4> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dMcSelect_4_JP {
            get {
                return ResourceManager.GetString("Alarm3dMcSelect_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dMcSelect_5>D80AX</alarm3dMcSelect_5> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dMcSelect_5_EN {
            get {
                return ResourceManager.GetString("Alarm3dMcSelect_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dMcSelect_5>D80AX</alarm3dMcSelect_5> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dMcSelect_5_JP {
            get {
                return ResourceManager.GetString("Alarm3dMcSelect_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dMcSelect_6>D100X</alarm3dMcSelect_6> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dMcSelect_6_EN {
            get {
                return ResourceManager.GetString("Alarm3dMcSelect_6_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dMcSelect_6>D100X</alarm3dMcSelect_6> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dMcSelect_6_JP {
            get {
                return ResourceManager.GetString("Alarm3dMcSelect_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dMcSelect_7>D115X-D130X</alarm3dMcSelect_7> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dMcSelect_7_EN {
            get {
                return ResourceManager.GetString("Alarm3dMcSelect_7_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dMcSelect_7>D115X-D130X</alarm3dMcSelect_7> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dMcSelect_7_JP {
            get {
                return ResourceManager.GetString("Alarm3dMcSelect_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dMcSelect_8>U2060</alarm3dMcSelect_8> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dMcSelect_8_EN {
            get {
                return ResourceManager.GetString("Alarm3dMcSelect_8_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dMcSelect_8>U2060</alarm3dMcSelect_8> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dMcSelect_8_JP {
            get {
                return ResourceManager.GetString("Alarm3dMcSelect_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dMcSelect_9>U80H</alarm3dMcSelect_9> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dMcSelect_9_EN {
            get {
                return ResourceManager.GetString("Alarm3dMcSelect_9_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dMcSelect_9>U80H</alarm3dMcSelect_9> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dMcSelect_9_JP {
            get {
                return ResourceManager.GetString("Alarm3dMcSelect_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dSeq_1>Representative sequence</alarm3dSeq_1> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dSeq_1_EN {
            get {
                return ResourceManager.GetString("Alarm3dSeq_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dSeq_1>最も多いシーケンス</alarm3dSeq_1> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dSeq_1_JP {
            get {
                return ResourceManager.GetString("Alarm3dSeq_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dSeq_2>Frequent sequence</alarm3dSeq_2> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dSeq_2_EN {
            get {
                return ResourceManager.GetString("Alarm3dSeq_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dSeq_2>多いシーケンス</alarm3dSeq_2> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dSeq_2_JP {
            get {
                return ResourceManager.GetString("Alarm3dSeq_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dSeq_3>Frequent sequence(Tool exchanging)</alarm3dSeq_3> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dSeq_3_EN {
            get {
                return ResourceManager.GetString("Alarm3dSeq_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dSeq_3>多いシーケンス(工具交換)</alarm3dSeq_3> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dSeq_3_JP {
            get {
                return ResourceManager.GetString("Alarm3dSeq_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dSeq_4>Frequent sequence(Pallet exchanging)</alarm3dSeq_4> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dSeq_4_EN {
            get {
                return ResourceManager.GetString("Alarm3dSeq_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dSeq_4>多いシーケンス(パレット交換)</alarm3dSeq_4> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dSeq_4_JP {
            get {
                return ResourceManager.GetString("Alarm3dSeq_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dSeq_5>Frequent sequence(Pallet main axis rotation)</alarm3dSeq_5> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dSeq_5_EN {
            get {
                return ResourceManager.GetString("Alarm3dSeq_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3dSeq_5>多いシーケンス(パレット主軸回転)</alarm3dSeq_5> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3dSeq_5_JP {
            get {
                return ResourceManager.GetString("Alarm3dSeq_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3DView_1>Hour</alarm3DView_1> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3DView_1_EN {
            get {
                return ResourceManager.GetString("Alarm3DView_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3DView_1>時</alarm3DView_1> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3DView_1_JP {
            get {
                return ResourceManager.GetString("Alarm3DView_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3DView_10>Numerical value control</alarm3DView_10> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3DView_10_EN {
            get {
                return ResourceManager.GetString("Alarm3DView_10_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3DView_10>数値制御</alarm3DView_10> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3DView_10_JP {
            get {
                return ResourceManager.GetString("Alarm3DView_10_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3DView_11>Work Type</alarm3DView_11> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3DView_11_EN {
            get {
                return ResourceManager.GetString("Alarm3DView_11_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3DView_11>対象ワーク</alarm3DView_11> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3DView_11_JP {
            get {
                return ResourceManager.GetString("Alarm3DView_11_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3DView_2>Pallet</alarm3DView_2> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3DView_2_EN {
            get {
                return ResourceManager.GetString("Alarm3DView_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3DView_2>パレット</alarm3DView_2> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3DView_2_JP {
            get {
                return ResourceManager.GetString("Alarm3DView_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3DView_3>Tool</alarm3DView_3> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3DView_3_EN {
            get {
                return ResourceManager.GetString("Alarm3DView_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3DView_3>工具</alarm3DView_3> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3DView_3_JP {
            get {
                return ResourceManager.GetString("Alarm3DView_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3DView_4>Spindle rotation number</alarm3DView_4> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3DView_4_EN {
            get {
                return ResourceManager.GetString("Alarm3DView_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3DView_4>主軸回転数</alarm3DView_4> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3DView_4_JP {
            get {
                return ResourceManager.GetString("Alarm3DView_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3DView_5>Spindle speed</alarm3DView_5> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3DView_5_EN {
            get {
                return ResourceManager.GetString("Alarm3DView_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3DView_5>主軸回転速度</alarm3DView_5> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3DView_5_JP {
            get {
                return ResourceManager.GetString("Alarm3DView_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3DView_6>Operation Factory</alarm3DView_6> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3DView_6_EN {
            get {
                return ResourceManager.GetString("Alarm3DView_6_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3DView_6>稼動工程</alarm3DView_6> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3DView_6_JP {
            get {
                return ResourceManager.GetString("Alarm3DView_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3DView_7>Frequent sequence</alarm3DView_7> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3DView_7_EN {
            get {
                return ResourceManager.GetString("Alarm3DView_7_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3DView_7>多いシーケンス</alarm3DView_7> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3DView_7_JP {
            get {
                return ResourceManager.GetString("Alarm3DView_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3DView_8>Resource Name</alarm3DView_8> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3DView_8_EN {
            get {
                return ResourceManager.GetString("Alarm3DView_8_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3DView_8>設備名</alarm3DView_8> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3DView_8_JP {
            get {
                return ResourceManager.GetString("Alarm3DView_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3DView_9>Control version</alarm3DView_9> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3DView_9_EN {
            get {
                return ResourceManager.GetString("Alarm3DView_9_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarm3DView_9>制御バージョン</alarm3DView_9> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string Alarm3DView_9_JP {
            get {
                return ResourceManager.GetString("Alarm3DView_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarmColumns_1>NC Common - Alarm monitor event end flag</alarmColumns_1> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AlarmColumns_1_EN {
            get {
                return ResourceManager.GetString("AlarmColumns_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarmColumns_1>共通変数 - アラーム監視イベント終了フラグ</alarmColumns_1> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AlarmColumns_1_JP {
            get {
                return ResourceManager.GetString("AlarmColumns_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarmColumns_10>Overload Error R(P) P</alarmColumns_10> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AlarmColumns_10_EN {
            get {
                return ResourceManager.GetString("AlarmColumns_10_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarmColumns_10>過負荷エラー R軸(P軸) P軸フラグ</alarmColumns_10> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AlarmColumns_10_JP {
            get {
                return ResourceManager.GetString("AlarmColumns_10_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarmColumns_11>Overload Error R(P) R</alarmColumns_11> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AlarmColumns_11_EN {
            get {
                return ResourceManager.GetString("AlarmColumns_11_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   <alarmColumns_11>過負荷エラー R軸(P軸) R軸フラグ</alarmColumns_11> に類似しているローカライズされた文字列を検索します。
        /// </summary>
        internal static string AlarmColumns_11_JP {
            get {
                return ResourceManager.GetString("AlarmColumns_11_JP", resourceCulture);
            }
        }
    }
}
