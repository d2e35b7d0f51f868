namespace EvlaTix.KMV.Resources {
    /// <summary>
    ///   厳密に型指定されたリソース クラスです。文字列を検索する等のリソースを処理します。
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder というクラスが ResGen
    // または Visual Studio のようなツールを使用して自動生成されました。
    // メンバーを追加または削除するには、.ResX ファイルを編集して、/str オプションと共に
    // ResGen を実行し直すか、または VS プロジェクトをビルドし直します。
    internal partial class CommonResString {
        
        internal static string AlarmSheetData_4_JP {
            get {
                return ResourceManager.GetString("AlarmSheetData_4_JP", resourceCulture);
            }
        }
        
        internal static string AlarmSheetData_5_EN {
            get {
                return ResourceManager.GetString("AlarmSheetData_5_EN", resourceCulture);
            }
        }
        
        internal static string AlarmSheetData_5_JP {
            get {
                return ResourceManager.GetString("AlarmSheetData_5_JP", resourceCulture);
            }
        }
        
        internal static string AlarmSheetData_6_EN {
            get {
                return ResourceManager.GetString("AlarmSheetData_6_EN", resourceCulture);
            }
        }
        
        internal static string AlarmSheetData_6_JP {
            get {
                return ResourceManager.GetString("AlarmSheetData_6_JP", resourceCulture);
            }
        }
        
        internal static string AlarmSheetData_7_EN {
            get {
                return ResourceManager.GetString("AlarmSheetData_7_EN", resourceCulture);
            }
        }
        
        internal static string AlarmSheetData_7_JP {
            get {
                return ResourceManager.GetString("AlarmSheetData_7_JP", resourceCulture);
            }
        }
        
        internal static string AlarmSheetData_8_EN {
            get {
                return ResourceManager.GetString("AlarmSheetData_8_EN", resourceCulture);
            }
        }
        
        internal static string AlarmSheetData_8_JP {
            get {
                return ResourceManager.GetString("AlarmSheetData_8_JP", resourceCulture);
            }
        }
        
        internal static string AlarmSheetData_9_EN {
            get {
                return ResourceManager.GetString("AlarmSheetData_9_EN", resourceCulture);
            }
        }
        
        internal static string AlarmSheetData_9_JP {
            get {
                return ResourceManager.GetString("AlarmSheetData_9_JP", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_1_EN {
            get {
                return ResourceManager.GetString("AllDataShareForm_1_EN", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_1_JP {
            get {
                return ResourceManager.GetString("AllDataShareForm_1_JP", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_10_EN {
            get {
                return ResourceManager.GetString("AllDataShareForm_10_EN", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_10_JP {
            get {
                return ResourceManager.GetString("AllDataShareForm_10_JP", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_11_EN {
            get {
                return ResourceManager.GetString("AllDataShareForm_11_EN", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_11_JP {
            get {
                return ResourceManager.GetString("AllDataShareForm_11_JP", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_12_EN {
            get {
                return ResourceManager.GetString("AllDataShareForm_12_EN", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_12_JP {
            get {
                return ResourceManager.GetString("AllDataShareForm_12_JP", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_13_EN {
            get {
                return ResourceManager.GetString("AllDataShareForm_13_EN", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_13_JP {
            get {
                return ResourceManager.GetString("AllDataShareForm_13_JP", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_14_EN {
            get {
                return ResourceManager.GetString("AllDataShareForm_14_EN", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_14_JP {
            get {
                return ResourceManager.GetString("AllDataShareForm_14_JP", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_15_EN {
            get {
                return ResourceManager.GetString("AllDataShareForm_15_EN", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_15_JP {
            get {
                return ResourceManager.GetString("AllDataShareForm_15_JP", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_16_EN {
            get {
                return ResourceManager.GetString("AllDataShareForm_16_EN", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_16_JP {
            get {
                return ResourceManager.GetString("AllDataShareForm_16_JP", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_2_EN {
            get {
                return ResourceManager.GetString("AllDataShareForm_2_EN", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_2_JP {
            get {
                return ResourceManager.GetString("AllDataShareForm_2_JP", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_3_EN {
            get {
                return ResourceManager.GetString("AllDataShareForm_3_EN", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_3_JP {
            get {
                return ResourceManager.GetString("AllDataShareForm_3_JP", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_4_EN {
            get {
                return ResourceManager.GetString("AllDataShareForm_4_EN", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_4_JP {
            get {
                return ResourceManager.GetString("AllDataShareForm_4_JP", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_5_EN {
            get {
                return ResourceManager.GetString("AllDataShareForm_5_EN", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_5_JP {
            get {
                return ResourceManager.GetString("AllDataShareForm_5_JP", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_6_EN {
            get {
                return ResourceManager.GetString("AllDataShareForm_6_EN", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_6_JP {
            get {
                return ResourceManager.GetString("AllDataShareForm_6_JP", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_7_EN {
            get {
                return ResourceManager.GetString("AllDataShareForm_7_EN", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_7_JP {
            get {
                return ResourceManager.GetString("AllDataShareForm_7_JP", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_8_EN {
            get {
                return ResourceManager.GetString("AllDataShareForm_8_EN", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_8_JP {
            get {
                return ResourceManager.GetString("AllDataShareForm_8_JP", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_9_EN {
            get {
                return ResourceManager.GetString("AllDataShareForm_9_EN", resourceCulture);
            }
        }
        
        internal static string AllDataShareForm_9_JP {
            get {
                return ResourceManager.GetString("AllDataShareForm_9_JP", resourceCulture);
            }
        }
        
        internal static string AppConfig_1_JP {
            get {
                return ResourceManager.GetString("AppConfig_1_JP", resourceCulture);
            }
        }
        
        internal static string AppConfig_1_EN {
            get {
                return ResourceManager.GetString("AppConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_1_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_1_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_10_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_10_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_10_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_10_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_11_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_11_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_11_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_11_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_12_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_12_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_12_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_12_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_13_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_13_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_13_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_13_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_14_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_14_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_14_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_14_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_15_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_15_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_15_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_15_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_16_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_16_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_16_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_16_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_17_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_17_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_17_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_17_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_18_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_18_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_18_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_18_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_19_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_19_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_19_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_19_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_2_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_2_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_2_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_20_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_20_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_20_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_20_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_21_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_21_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_21_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_21_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_22_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_22_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_22_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_22_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_23_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_23_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_23_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_23_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_24_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_24_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_24_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_24_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_25_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_25_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_25_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_25_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_26_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_26_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_26_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_26_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_27_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_27_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_27_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_27_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_28_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_28_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_28_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_28_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_29_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_29_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_29_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_29_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_3_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_3_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_3_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_3_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_30_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_30_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_30_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_30_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_31_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_31_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_31_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_31_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_32_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_32_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_32_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_32_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_33_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_33_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_33_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_33_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_34_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_34_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_34_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_34_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_35_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_35_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_35_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_35_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_36_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_36_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_36_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_36_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_37_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_37_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_37_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_37_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_38_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_38_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_38_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_38_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_39_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_39_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_39_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_39_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_4_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_4_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_4_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_4_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_40_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_40_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_40_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_40_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_41_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_41_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_41_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_41_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_42_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_42_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_42_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_42_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_5_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_5_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_5_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_5_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_6_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_6_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_6_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_6_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_7_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_7_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_7_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_7_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_8_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_8_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_8_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_8_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_9_EN {
            get {
                return ResourceManager.GetString("AppConfigCtrl_9_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigCtrl_9_JP {
            get {
                return ResourceManager.GetString("AppConfigCtrl_9_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_1_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_1_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_1_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_1_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_10_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_10_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_10_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_10_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_11_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_11_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_11_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_11_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_12_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_12_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_12_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_12_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_13_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_13_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_13_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_13_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_14_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_14_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_14_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_14_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_15_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_15_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_15_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_15_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_16_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_16_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_16_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_16_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_17_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_17_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_17_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_17_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_18_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_18_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_18_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_18_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_19_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_19_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_19_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_19_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_2_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_2_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_2_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_2_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_20_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_20_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_20_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_20_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_21_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_21_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_21_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_21_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_22_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_22_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_22_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_22_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_23_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_23_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_23_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_23_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_24_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_24_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_24_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_24_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_25_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_25_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_25_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_25_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_26_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_26_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_26_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_26_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_27_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_27_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_27_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_27_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_28_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_28_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_28_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_28_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_29_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_29_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_29_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_29_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_3_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_3_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_3_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_3_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_30_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_30_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_30_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_30_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_31_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_31_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_31_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_31_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_32_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_32_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_32_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_32_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_33_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_33_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_33_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_33_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_4_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_4_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_4_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_4_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_5_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_5_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_5_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_5_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_6_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_6_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_6_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_6_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_7_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_7_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_7_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_7_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_8_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_8_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_8_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_8_JP", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_9_EN {
            get {
                return ResourceManager.GetString("AppConfigForm_9_EN", resourceCulture);
            }
        }
        
        internal static string AppConfigForm_9_JP {
            get {
                return ResourceManager.GetString("AppConfigForm_9_JP", resourceCulture);
            }
        }
        
        internal static string AutoVersionUpAppSeq_1_EN {
            get {
                return ResourceManager.GetString("AutoVersionUpAppSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string AutoVersionUpAppSeq_1_JP {
            get {
                return ResourceManager.GetString("AutoVersionUpAppSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string AutoVersionUpAppSeq_2_EN {
            get {
                return ResourceManager.GetString("AutoVersionUpAppSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string AutoVersionUpAppSeq_2_JP {
            get {
                return ResourceManager.GetString("AutoVersionUpAppSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string AutoVersionUpAppType_1_EN {
            get {
                return ResourceManager.GetString("AutoVersionUpAppType_1_EN", resourceCulture);
            }
        }
        
        internal static string AutoVersionUpAppType_1_JP {
            get {
                return ResourceManager.GetString("AutoVersionUpAppType_1_JP", resourceCulture);
            }
        }
    }
}
