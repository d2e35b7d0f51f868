namespace EvlaTix.EdgeDeviceStatusPlugin.Resources {
    using System;
    
    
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
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("EvlaTix.EdgeDeviceStatusPlugin.Resources.CommonResString", typeof(CommonResString).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   厳密に型指定されたこのリソース クラスを使用して、すべての検索リソースに対し、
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
        ///   [閉じる] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string AndonForm_1_EN {
            get {
                return ResourceManager.GetString("AndonForm_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [閉じる] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string AndonForm_1_JP {
            get {
                return ResourceManager.GetString("AndonForm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [モニターから離す] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string AndonForm_2_EN {
            get {
                return ResourceManager.GetString("AndonForm_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [モニターから離す] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string AndonForm_2_JP {
            get {
                return ResourceManager.GetString("AndonForm_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [モニターへ張り付け] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string AndonForm_3_EN {
            get {
                return ResourceManager.GetString("AndonForm_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [モニターへ張り付け] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string AndonForm_3_JP {
            get {
                return ResourceManager.GetString("AndonForm_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [表示対象が見つかりません。] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string AndonSeq_1_EN {
            get {
                return ResourceManager.GetString("AndonSeq_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [表示対象が見つかりません。] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string AndonSeq_1_JP {
            get {
                return ResourceManager.GetString("AndonSeq_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [画面を設定しました。] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string AndonSeq_2_EN {
            get {
                return ResourceManager.GetString("AndonSeq_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [画面を設定しました。] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string AndonSeq_2_JP {
            get {
                return ResourceManager.GetString("AndonSeq_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [稼動対象を選択してください。] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string AndonSeq_3_EN {
            get {
                return ResourceManager.GetString("AndonSeq_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [稼動対象を選択してください。] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string AndonSeq_3_JP {
            get {
                return ResourceManager.GetString("AndonSeq_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [冷却時間の開始時刻を入力してください。] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string EdgeDeviceMngInfoMixin_1_EN {
            get {
                return ResourceManager.GetString("EdgeDeviceMngInfoMixin_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [冷却時間の開始時刻を入力してください。] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string EdgeDeviceMngInfoMixin_1_JP {
            get {
                return ResourceManager.GetString("EdgeDeviceMngInfoMixin_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [00:00～23:59の形式で入力してください。] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string EdgeDeviceMngInfoMixin_2_EN {
            get {
                return ResourceManager.GetString("EdgeDeviceMngInfoMixin_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [00:00～23:59の形式で入力してください。] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string EdgeDeviceMngInfoMixin_2_JP {
            get {
                return ResourceManager.GetString("EdgeDeviceMngInfoMixin_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [通常稼動Idleカットオフ閾値を入力してください。] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string EdgeDeviceMngInfoMixin_3_EN {
            get {
                return ResourceManager.GetString("EdgeDeviceMngInfoMixin_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [通常稼動Idleカットオフ閾値を入力してください。] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string EdgeDeviceMngInfoMixin_3_JP {
            get {
                return ResourceManager.GetString("EdgeDeviceMngInfoMixin_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [1～1440の数値で入力してください。] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string EdgeDeviceMngInfoMixin_4_EN {
            get {
                return ResourceManager.GetString("EdgeDeviceMngInfoMixin_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [1～1440の数値で入力してください。] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string EdgeDeviceMngInfoMixin_4_JP {
            get {
                return ResourceManager.GetString("EdgeDeviceMngInfoMixin_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [暖気Idleカットオフ閾値を入力してください。] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string EdgeDeviceMngInfoMixin_5_EN {
            get {
                return ResourceManager.GetString("EdgeDeviceMngInfoMixin_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [暖気Idleカットオフ閾値を入力してください。] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string EdgeDeviceMngInfoMixin_5_JP {
            get {
                return ResourceManager.GetString("EdgeDeviceMngInfoMixin_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [1分以上の数値で入力してください。] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string EdgeDeviceMngInfoMixin_6_EN {
            get {
                return ResourceManager.GetString("EdgeDeviceMngInfoMixin_6_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [1分以上の数値で入力してください。] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string EdgeDeviceMngInfoMixin_6_JP {
            get {
                return ResourceManager.GetString("EdgeDeviceMngInfoMixin_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [冷却時間の終了時刻を入力してください。] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string EdgeDeviceMngInfoMixin_7_EN {
            get {
                return ResourceManager.GetString("EdgeDeviceMngInfoMixin_7_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [冷却時間の終了時刻を入力してください。] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string EdgeDeviceMngInfoMixin_7_JP {
            get {
                return ResourceManager.GetString("EdgeDeviceMngInfoMixin_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [00:00～23:59の形式で入力してください。] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string EdgeDeviceMngInfoMixin_8_EN {
            get {
                return ResourceManager.GetString("EdgeDeviceMngInfoMixin_8_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [00:00～23:59の形式で入力してください。] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string EdgeDeviceMngInfoMixin_8_JP {
            get {
                return ResourceManager.GetString("EdgeDeviceMngInfoMixin_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [共通除外 を除いた件数：{0}件            全 {1} 件] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_1_EN {
            get {
                return ResourceManager.GetString("StatusForm_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [共通除外 を除いた件数：{0}件            全 {1} 件] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_1_JP {
            get {
                return ResourceManager.GetString("StatusForm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [サーバステータス] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_10_EN {
            get {
                return ResourceManager.GetString("StatusForm_10_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [サーバステータス] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_10_JP {
            get {
                return ResourceManager.GetString("StatusForm_10_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [稼動OS] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_11_EN {
            get {
                return ResourceManager.GetString("StatusForm_11_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [稼動OS] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_11_JP {
            get {
                return ResourceManager.GetString("StatusForm_11_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [通常稼動Idleカットオフ値] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_12_EN {
            get {
                return ResourceManager.GetString("StatusForm_12_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [通常稼動Idleカットオフ値] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_12_JP {
            get {
                return ResourceManager.GetString("StatusForm_12_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [暖気Idleカットオフ値] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_13_EN {
            get {
                return ResourceManager.GetString("StatusForm_13_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [暖気Idleカットオフ値] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_13_JP {
            get {
                return ResourceManager.GetString("StatusForm_13_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [冷却開始時間（開始時刻）] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_14_EN {
            get {
                return ResourceManager.GetString("StatusForm_14_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [冷却開始時間（開始時刻）] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_14_JP {
            get {
                return ResourceManager.GetString("StatusForm_14_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [冷却開始時間（終了時刻）] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_15_EN {
            get {
                return ResourceManager.GetString("StatusForm_15_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [冷却開始時間（終了時刻）] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_15_JP {
            get {
                return ResourceManager.GetString("StatusForm_15_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [冷却開始時間経過判定] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_16_EN {
            get {
                return ResourceManager.GetString("StatusForm_16_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [冷却開始時間経過判定] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_16_JP {
            get {
                return ResourceManager.GetString("StatusForm_16_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [記号の意味] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_2_EN {
            get {
                return ResourceManager.GetString("StatusForm_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [記号の意味] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_2_JP {
            get {
                return ResourceManager.GetString("StatusForm_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [未設定] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_3_EN {
            get {
                return ResourceManager.GetString("StatusForm_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [未設定] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_3_JP {
            get {
                return ResourceManager.GetString("StatusForm_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [継続的に接続不能] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_4_EN {
            get {
                return ResourceManager.GetString("StatusForm_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [継続的に接続不能] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_4_JP {
            get {
                return ResourceManager.GetString("StatusForm_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [不安定] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_5_EN {
            get {
                return ResourceManager.GetString("StatusForm_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [不安定] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_5_JP {
            get {
                return ResourceManager.GetString("StatusForm_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [安定] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_6_EN {
            get {
                return ResourceManager.GetString("StatusForm_6_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [安定] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_6_JP {
            get {
                return ResourceManager.GetString("StatusForm_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [待機中] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_7_EN {
            get {
                return ResourceManager.GetString("StatusForm_7_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [待機中] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_7_JP {
            get {
                return ResourceManager.GetString("StatusForm_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [取込済み] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_8_EN {
            get {
                return ResourceManager.GetString("StatusForm_8_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [取込済み] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_8_JP {
            get {
                return ResourceManager.GetString("StatusForm_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [通信状態] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_9_EN {
            get {
                return ResourceManager.GetString("StatusForm_9_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [通信状態] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusForm_9_JP {
            get {
                return ResourceManager.GetString("StatusForm_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [除外設定] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusSeq_1_EN {
            get {
                return ResourceManager.GetString("StatusSeq_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [除外設定] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusSeq_1_JP {
            get {
                return ResourceManager.GetString("StatusSeq_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [該当装置設定] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusSeq_2_EN {
            get {
                return ResourceManager.GetString("StatusSeq_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [該当装置設定] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusSeq_2_JP {
            get {
                return ResourceManager.GetString("StatusSeq_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [{0}.xlsx] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusSeq_3_EN {
            get {
                return ResourceManager.GetString("StatusSeq_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [{0}.xlsx] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusSeq_3_JP {
            get {
                return ResourceManager.GetString("StatusSeq_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [Excelに出力しました。] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusSeq_4_EN {
            get {
                return ResourceManager.GetString("StatusSeq_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [Excelに出力しました。] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusSeq_4_JP {
            get {
                return ResourceManager.GetString("StatusSeq_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [稼動成形アンドン画面] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusSeq_5_EN {
            get {
                return ResourceManager.GetString("StatusSeq_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [稼動成形アンドン画面] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string StatusSeq_5_JP {
            get {
                return ResourceManager.GetString("StatusSeq_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [装置稼動状態] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string ViewerPlugin_1_EN {
            get {
                return ResourceManager.GetString("ViewerPlugin_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [装置稼動状態] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string ViewerPlugin_1_JP {
            get {
                return ResourceManager.GetString("ViewerPlugin_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [KOM-MICS本体装置状態ビューアのプラグイン] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string ViewerPlugin_2_EN {
            get {
                return ResourceManager.GetString("ViewerPlugin_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   [KOM-MICS本体装置状態ビューアのプラグイン] に類似した型 System.String のローカライズされた文字列を検索します。
        /// </summary>
        internal static string ViewerPlugin_2_JP {
            get {
                return ResourceManager.GetString("ViewerPlugin_2_JP", resourceCulture);
            }
        }
    }
}
