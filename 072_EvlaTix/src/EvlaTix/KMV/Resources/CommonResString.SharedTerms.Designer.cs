#pragma warning disable 1591

namespace EvlaTix.KMV.Resources {
    
    
    /// <summary>
    ///   厳密に型指定されたリソース クラスなどを検索するためのメソッドを備え、
    ///   ローカライズされた文字列などを参照するためのリソース クラスです。
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder クラスが ResGen
    // または Visual Studio のようなツールを使用して自動生成されました。
    // メンバーを追加または削除するには、.ResX ファイルを編集して、/str オプションと共に
    // ResGen を実行し直すか、または VS プロジェクトをビルドし直します。
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal partial class CommonResString {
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
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("EvlaTix.KMV.Resources.CommonResString", typeof(CommonResString).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   このリソース クラスを使用して、すべての資源検索に対する現在のスレッドの CurrentUICulture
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
        ///   ~ {0} を含む類似した文字列を検索します。
        /// </summary>
        internal static string _AggregateUnit_EN {
            get {
                return ResourceManager.GetString("_AggregateUnit_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   ~ {0} を含む類似した文字列を検索します。
        /// </summary>
        internal static string _AggregateUnit_JP {
            get {
                return ResourceManager.GetString("_AggregateUnit_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   空気切断F4比率 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _AirCutF4Rate_EN {
            get {
                return ResourceManager.GetString("_AirCutF4Rate_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   空気切断F4比率 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _AirCutF4Rate_JP {
            get {
                return ResourceManager.GetString("_AirCutF4Rate_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   警報内容 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _AlarmContent_EN {
            get {
                return ResourceManager.GetString("_AlarmContent_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   警報内容 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _AlarmContent_JP {
            get {
                return ResourceManager.GetString("_AlarmContent_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   発生頻度 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _AlarmFrequency_EN {
            get {
                return ResourceManager.GetString("_AlarmFrequency_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   発生頻度 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _AlarmFrequency_JP {
            get {
                return ResourceManager.GetString("_AlarmFrequency_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   警報番号 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _AlarmNum_EN {
            get {
                return ResourceManager.GetString("_AlarmNum_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   警報番号 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _AlarmNum_JP {
            get {
                return ResourceManager.GetString("_AlarmNum_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   すべて を含む類似した文字列を検索します。
        /// </summary>
        internal static string _All_EN {
            get {
                return ResourceManager.GetString("_All_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   全て を含む類似した文字列を検索します。
        /// </summary>
        internal static string _All_JP {
            get {
                return ResourceManager.GetString("_All_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   %通電率 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _ArcTimeRate_EN {
            get {
                return ResourceManager.GetString("_ArcTimeRate_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   %通電率 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _ArcTimeRate_JP {
            get {
                return ResourceManager.GetString("_ArcTimeRate_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   生産計画を変更した情報含まれます。 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _AttentionChangeProductionPlan_EN {
            get {
                return ResourceManager.GetString("_AttentionChangeProductionPlan_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   生産計画を変更した情報含まれます。 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _AttentionChangeProductionPlan_JP {
            get {
                return ResourceManager.GetString("_AttentionChangeProductionPlan_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   グループによって情報は異る為、機械選択せず取得したページ情報を優先して表示します。 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _AttentionMachineChoosing_EN {
            get {
                return ResourceManager.GetString("_AttentionMachineChoosing_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   グループによって情報は異る為、機械選択せず取得したページ情報を優先して表示します。 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _AttentionMachineChoosing_JP {
            get {
                return ResourceManager.GetString("_AttentionMachineChoosing_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   平均ヒューム量 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _AverageFumeAmount_EN {
            get {
                return ResourceManager.GetString("_AverageFumeAmount_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   平均ヒューム量 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _AverageFumeAmount_JP {
            get {
                return ResourceManager.GetString("_AverageFumeAmount_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   平均停止間隔 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _AverageStopInterval_EN {
            get {
                return ResourceManager.GetString("_AverageStopInterval_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   平均停止間隔 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _AverageStopInterval_JP {
            get {
                return ResourceManager.GetString("_AverageStopInterval_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Building を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Building_EN {
            get {
                return ResourceManager.GetString("_Building_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   建屋 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Building_JP {
            get {
                return ResourceManager.GetString("_Building_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Cancel を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Cancel_EN {
            get {
                return ResourceManager.GetString("_Cancel_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   キャンセル を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Cancel_JP {
            get {
                return ResourceManager.GetString("_Cancel_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   機械情報はありません。 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _CantOpenMachine_EN {
            get {
                return ResourceManager.GetString("_CantOpenMachine_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   機械情報はありません。 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _CantOpenMachine_JP {
            get {
                return ResourceManager.GetString("_CantOpenMachine_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   〇 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _CircleMark_EN {
            get {
                return ResourceManager.GetString("_CircleMark_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   〇 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _CircleMark_JP {
            get {
                return ResourceManager.GetString("_CircleMark_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Close を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Close_EN {
            get {
                return ResourceManager.GetString("_Close_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   閉じる を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Close_JP {
            get {
                return ResourceManager.GetString("_Close_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   : を含む類似した文字列を検索します。
        /// </summary>
        internal static string _ColonMark_EN {
            get {
                return ResourceManager.GetString("_ColonMark_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   ： を含む類似した文字列を検索します。
        /// </summary>
        internal static string _ColonMark_JP {
            get {
                return ResourceManager.GetString("_ColonMark_JP", resourceCulture);
            }
        }

        internal static string _Company_EN {
            get {
                return ResourceManager.GetString("_Company_EN", resourceCulture);
            }
        }

        internal static string _Company_JP {
            get {
                return ResourceManager.GetString("_Company_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Condition を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Condition_EN {
            get {
                return ResourceManager.GetString("_Condition_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   条件 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Condition_JP {
            get {
                return ResourceManager.GetString("_Condition_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   OK を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Confirm_EN {
            get {
                return ResourceManager.GetString("_Confirm_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   OK を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Confirm_JP {
            get {
                return ResourceManager.GetString("_Confirm_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Country を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Country_EN {
            get {
                return ResourceManager.GetString("_Country_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   国 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Country_JP {
            get {
                return ResourceManager.GetString("_Country_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   表示を更新するためには下記表示ボタンを選んでください。 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _CRLF_EN {
            get {
                return ResourceManager.GetString("_CRLF_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   表示を更新するためには下記表示ボタンを選んでください。 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _CRLF_JP {
            get {
                return ResourceManager.GetString("_CRLF_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   x を含む類似した文字列を検索します。
        /// </summary>
        internal static string _CrossMark_EN {
            get {
                return ResourceManager.GetString("_CrossMark_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   × を含む類似した文字列を検索します。
        /// </summary>
        internal static string _CrossMark_JP {
            get {
                return ResourceManager.GetString("_CrossMark_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   使用回数 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _CutterCount_EN {
            get {
                return ResourceManager.GetString("_CutterCount_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   使用回数 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _CutterCount_JP {
            get {
                return ResourceManager.GetString("_CutterCount_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   CuttingConditionDB を含む類似した文字列を検索します。
        /// </summary>
        internal static string _CuttingConditionDB_EN {
            get {
                return ResourceManager.GetString("_CuttingConditionDB_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   切断条件DB を含む類似した文字列を検索します。
        /// </summary>
        internal static string _CuttingConditionDB_JP {
            get {
                return ResourceManager.GetString("_CuttingConditionDB_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   切断力 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _CuttingForce_EN {
            get {
                return ResourceManager.GetString("_CuttingForce_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   切断力 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _CuttingForce_JP {
            get {
                return ResourceManager.GetString("_CuttingForce_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   切断時間(分) を含む類似した文字列を検索します。
        /// </summary>
        internal static string _CuttingTimeMinute_EN {
            get {
                return ResourceManager.GetString("_CuttingTimeMinute_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   切断時間(分) を含む類似した文字列を検索します。
        /// </summary>
        internal static string _CuttingTimeMinute_JP {
            get {
                return ResourceManager.GetString("_CuttingTimeMinute_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   サイクルタイム超え を含む類似した文字列を検索します。
        /// </summary>
        internal static string _CycleTimeOver_EN {
            get {
                return ResourceManager.GetString("_CycleTimeOver_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   サイクルタイム超え を含む類似した文字列を検索します。
        /// </summary>
        internal static string _CycleTimeOver_JP {
            get {
                return ResourceManager.GetString("_CycleTimeOver_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   日付 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Date_EN {
            get {
                return ResourceManager.GetString("_Date_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   日付 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Date_JP {
            get {
                return ResourceManager.GetString("_Date_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   度 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Deg_EN {
            get {
                return ResourceManager.GetString("_Deg_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   度 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Deg_JP {
            get {
                return ResourceManager.GetString("_Deg_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Delete を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Delete_EN {
            get {
                return ResourceManager.GetString("_Delete_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   削除 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Delete_JP {
            get {
                return ResourceManager.GetString("_Delete_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Display を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Display_EN {
            get {
                return ResourceManager.GetString("_Display_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   表示 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Display_JP {
            get {
                return ResourceManager.GetString("_Display_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Display Graph を含む類似した文字列を検索します。
        /// </summary>
        internal static string _DisplayGraph_EN {
            get {
                return ResourceManager.GetString("_DisplayGraph_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   グラフ表示 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _DisplayGraph_JP {
            get {
                return ResourceManager.GetString("_DisplayGraph_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Displaying Graph を含む類似した文字列を検索します。
        /// </summary>
        internal static string _DisplayingGraph_EN {
            get {
                return ResourceManager.GetString("_DisplayingGraph_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   グラフ表示処理中 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _DisplayingGraph_JP {
            get {
                return ResourceManager.GetString("_DisplayingGraph_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Division を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Division_EN {
            get {
                return ResourceManager.GetString("_Division_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   区分 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Division_JP {
            get {
                return ResourceManager.GetString("_Division_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   End Date/Time を含む類似した文字列を検索します。
        /// </summary>
        internal static string _EndDate_EN {
            get {
                return ResourceManager.GetString("_EndDate_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   終了日時 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _EndDate_JP {
            get {
                return ResourceManager.GetString("_EndDate_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   E値 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _EValue_EN {
            get {
                return ResourceManager.GetString("_EValue_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   E値 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _EValue_JP {
            get {
                return ResourceManager.GetString("_EValue_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   ファイルは{0}に出力しました。 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _ExcelOutputCompleted_EN {
            get {
                return ResourceManager.GetString("_ExcelOutputCompleted_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   ファイルは{0}に出力しました。 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _ExcelOutputCompleted_JP {
            get {
                return ResourceManager.GetString("_ExcelOutputCompleted_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   出力ファイルが作成できませんでした。 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _ExcelOutputFailed_EN {
            get {
                return ResourceManager.GetString("_ExcelOutputFailed_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   出力ファイルが作成できませんでした。 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _ExcelOutputFailed_JP {
            get {
                return ResourceManager.GetString("_ExcelOutputFailed_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Factory を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Factory_EN {
            get {
                return ResourceManager.GetString("_Factory_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   工場 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Factory_JP {
            get {
                return ResourceManager.GetString("_Factory_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Gas を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Gas_EN {
            get {
                return ResourceManager.GetString("_Gas_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   ガス を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Gas_JP {
            get {
                return ResourceManager.GetString("_Gas_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Getting Data を含む類似した文字列を検索します。
        /// </summary>
        internal static string _GettingData_EN {
            get {
                return ResourceManager.GetString("_GettingData_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   データ取得 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _GettingData_JP {
            get {
                return ResourceManager.GetString("_GettingData_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   機械リスト取得中 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _GettingMachineList_EN {
            get {
                return ResourceManager.GetString("_GettingMachineList_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   機械リスト取得中 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _GettingMachineList_JP {
            get {
                return ResourceManager.GetString("_GettingMachineList_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Getting PartsNums を含む類似した文字列を検索します。
        /// </summary>
        internal static string _GettingPartsNums_EN {
            get {
                return ResourceManager.GetString("_GettingPartsNums_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   部品番号取得中 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _GettingPartsNums_JP {
            get {
                return ResourceManager.GetString("_GettingPartsNums_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Getting process information を含む類似した文字列を検索します。
        /// </summary>
        internal static string _GettingProcessInformation_EN {
            get {
                return ResourceManager.GetString("_GettingProcessInformation_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   工程情報取得中 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _GettingProcessInformation_JP {
            get {
                return ResourceManager.GetString("_GettingProcessInformation_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Group を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Group_EN {
            get {
                return ResourceManager.GetString("_Group_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   グループ を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Group_JP {
            get {
                return ResourceManager.GetString("_Group_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   取 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _HeatTreatmentSymbol_EN {
            get {
                return ResourceManager.GetString("_HeatTreatmentSymbol_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   取 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _HeatTreatmentSymbol_JP {
            get {
                return ResourceManager.GetString("_HeatTreatmentSymbol_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   - を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Hypen_EN {
            get {
                return ResourceManager.GetString("_Hypen_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   - を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Hypen_JP {
            get {
                return ResourceManager.GetString("_Hypen_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   IP Address/Tablet を含む類似した文字列を検索します。
        /// </summary>
        internal static string _IpAddressTablet_EN {
            get {
                return ResourceManager.GetString("_IpAddressTablet_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   IP Address/Tablet を含む類似した文字列を検索します。
        /// </summary>
        internal static string _IpAddressTablet_JP {
            get {
                return ResourceManager.GetString("_IpAddressTablet_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Line を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Line_EN {
            get {
                return ResourceManager.GetString("_Line_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   ライン を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Line_JP {
            get {
                return ResourceManager.GetString("_Line_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Line Name を含む類似した文字列を検索します。
        /// </summary>
        internal static string _LineName_EN {
            get {
                return ResourceManager.GetString("_LineName_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   ライン名 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _LineName_JP {
            get {
                return ResourceManager.GetString("_LineName_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Location を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Location_EN {
            get {
                return ResourceManager.GetString("_Location_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   位置 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Location_JP {
            get {
                return ResourceManager.GetString("_Location_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Logger Version を含む類似した文字列を検索します。
        /// </summary>
        internal static string _LoggerVersion_EN {
            get {
                return ResourceManager.GetString("_LoggerVersion_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   ロガーVersion を含む類似した文字列を検索します。
        /// </summary>
        internal static string _LoggerVersion_JP {
            get {
                return ResourceManager.GetString("_LoggerVersion_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Lbr を含む類似した文字列を検索します。
        /// </summary>
        internal static string _LubricationPresence_EN {
            get {
                return ResourceManager.GetString("_LubricationPresence_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   Lbr を含む類似した文字列を検索します。
        /// </summary>
        internal static string _LubricationPresence_JP {
            get {
                return ResourceManager.GetString("_LubricationPresence_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Machine を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Machine_EN {
            get {
                return ResourceManager.GetString("_Machine_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   機械 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Machine_JP {
            get {
                return ResourceManager.GetString("_Machine_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Machine ID を含む類似した文字列を検索します。
        /// </summary>
        internal static string _MachineId_EN {
            get {
                return ResourceManager.GetString("_MachineId_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   機械ID を含む類似した文字列を検索します。
        /// </summary>
        internal static string _MachineId_JP {
            get {
                return ResourceManager.GetString("_MachineId_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   ID(GUID) を含む類似した文字列を検索します。
        /// </summary>
        internal static string _MachineIdGUID_EN {
            get {
                return ResourceManager.GetString("_MachineIdGUID_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   ID(GUID) を含む類似した文字列を検索します。
        /// </summary>
        internal static string _MachineIdGUID_JP {
            get {
                return ResourceManager.GetString("_MachineIdGUID_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   機械情報はありません を含む類似した文字列を検索します。
        /// </summary>
        internal static string _MachineInfoNotFound_EN {
            get {
                return ResourceManager.GetString("_MachineInfoNotFound_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   機械情報はありません を含む類似した文字列を検索します。
        /// </summary>
        internal static string _MachineInfoNotFound_JP {
            get {
                return ResourceManager.GetString("_MachineInfoNotFound_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   機械リストの取得に失敗しました。 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _MachineListGettingFailed_EN {
            get {
                return ResourceManager.GetString("_MachineListGettingFailed_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   機械リストの取得に失敗しました。 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _MachineListGettingFailed_JP {
            get {
                return ResourceManager.GetString("_MachineListGettingFailed_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Machine Minor Type を含む類似した文字列を検索します。
        /// </summary>
        internal static string _MachineMinorType_EN {
            get {
                return ResourceManager.GetString("_MachineMinorType_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   機種 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _MachineMinorType_JP {
            get {
                return ResourceManager.GetString("_MachineMinorType_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Machine Name を含む類似した文字列を検索します。
        /// </summary>
        internal static string _MachineName_EN {
            get {
                return ResourceManager.GetString("_MachineName_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   機械名 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _MachineName_JP {
            get {
                return ResourceManager.GetString("_MachineName_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Machine Type を含む類似した文字列を検索します。
        /// </summary>
        internal static string _MachineType_EN {
            get {
                return ResourceManager.GetString("_MachineType_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   機種 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _MachineType_JP {
            get {
                return ResourceManager.GetString("_MachineType_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Main Program Name を含む類似した文字列を検索します。
        /// </summary>
        internal static string _MainPrgName_EN {
            get {
                return ResourceManager.GetString("_MainPrgName_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   主要プログラ名 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _MainPrgName_JP {
            get {
                return ResourceManager.GetString("_MainPrgName_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Main Program Number を含む類似した文字列を検索します。
        /// </summary>
        internal static string _MainPrgNum_EN {
            get {
                return ResourceManager.GetString("_MainPrgNum_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   主要プログラ番号 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _MainPrgNum_JP {
            get {
                return ResourceManager.GetString("_MainPrgNum_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Main Program を含む類似した文字列を検索します。
        /// </summary>
        internal static string _MainProgram_EN {
            get {
                return ResourceManager.GetString("_MainProgram_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   主要プログラム を含む類似した文字列を検索します。
        /// </summary>
        internal static string _MainProgram_JP {
            get {
                return ResourceManager.GetString("_MainProgram_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Material を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Material_EN {
            get {
                return ResourceManager.GetString("_Material_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   材料 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Material_JP {
            get {
                return ResourceManager.GetString("_Material_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Meiryo を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Meiryo_EN {
            get {
                return ResourceManager.GetString("_Meiryo_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   メイリオ を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Meiryo_JP {
            get {
                return ResourceManager.GetString("_Meiryo_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   名称 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Name_EN {
            get {
                return ResourceManager.GetString("_Name_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   名称 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Name_JP {
            get {
                return ResourceManager.GetString("_Name_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Operation を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Operation_EN {
            get {
                return ResourceManager.GetString("_Operation_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   運転 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Operation_JP {
            get {
                return ResourceManager.GetString("_Operation_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   % Operation を含む類似した文字列を検索します。
        /// </summary>
        internal static string _OperationRate_EN {
            get {
                return ResourceManager.GetString("_OperationRate_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   % 稼働率 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _OperationRate_JP {
            get {
                return ResourceManager.GetString("_OperationRate_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   運転状態 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _OperationStatus_EN {
            get {
                return ResourceManager.GetString("_OperationStatus_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   運転状態 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _OperationStatus_JP {
            get {
                return ResourceManager.GetString("_OperationStatus_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Output を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Output_EN {
            get {
                return ResourceManager.GetString("_Output_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   出力 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Output_JP {
            get {
                return ResourceManager.GetString("_Output_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Output excel を含む類似した文字列を検索します。
        /// </summary>
        internal static string _OutputExcel_EN {
            get {
                return ResourceManager.GetString("_OutputExcel_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   EXCEL出力 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _OutputExcel_JP {
            get {
                return ResourceManager.GetString("_OutputExcel_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Output ショートカットファイル を含む類似した文字列を検索します。
        /// </summary>
        internal static string _OutputShortcutFile_EN {
            get {
                return ResourceManager.GetString("_OutputShortcutFile_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   ショートカットファイル作成 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _OutputShortcutFile_JP {
            get {
                return ResourceManager.GetString("_OutputShortcutFile_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Parts Number を含む類似した文字列を検索します。
        /// </summary>
        internal static string _PartsNum_EN {
            get {
                return ResourceManager.GetString("_PartsNum_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   品番 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _PartsNum_JP {
            get {
                return ResourceManager.GetString("_PartsNum_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   PC Name を含む類似した文字列を検索します。
        /// </summary>
        internal static string _PcName_EN {
            get {
                return ResourceManager.GetString("_PcName_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   PC名 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _PcName_JP {
            get {
                return ResourceManager.GetString("_PcName_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   PC Name/Tablet Name を含む類似した文字列を検索します。
        /// </summary>
        internal static string _PcTabletName_EN {
            get {
                return ResourceManager.GetString("_PcTabletName_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   PC名/Tablet名 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _PcTabletName_JP {
            get {
                return ResourceManager.GetString("_PcTabletName_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Period を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Period_EN {
            get {
                return ResourceManager.GetString("_Period_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   期間 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Period_JP {
            get {
                return ResourceManager.GetString("_Period_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Period target を含む類似した文字列を検索します。
        /// </summary>
        internal static string _PeriodTarget_EN {
            get {
                return ResourceManager.GetString("_PeriodTarget_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   集計期間 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _PeriodTarget_JP {
            get {
                return ResourceManager.GetString("_PeriodTarget_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Plan を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Plan_EN {
            get {
                return ResourceManager.GetString("_Plan_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   計画 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Plan_JP {
            get {
                return ResourceManager.GetString("_Plan_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   計画No. を含む類似した文字列を検索します。
        /// </summary>
        internal static string _PlanNum_EN {
            get {
                return ResourceManager.GetString("_PlanNum_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   計画No. を含む類似した文字列を検索します。
        /// </summary>
        internal static string _PlanNum_JP {
            get {
                return ResourceManager.GetString("_PlanNum_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Potential Welding を含む類似した文字列を検索します。
        /// </summary>
        internal static string _PotentialWelding_EN {
            get {
                return ResourceManager.GetString("_PotentialWelding_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   電位溶接 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _PotentialWelding_JP {
            get {
                return ResourceManager.GetString("_PotentialWelding_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Power を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Power_EN {
            get {
                return ResourceManager.GetString("_Power_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   電力 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Power_JP {
            get {
                return ResourceManager.GetString("_Power_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Power Integral を含む類似した文字列を検索します。
        /// </summary>
        internal static string _PowerIntegral_EN {
            get {
                return ResourceManager.GetString("_PowerIntegral_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   電力量 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _PowerIntegral_JP {
            get {
                return ResourceManager.GetString("_PowerIntegral_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Power Integral(MS22) を含む類似した文字列を検索します。
        /// </summary>
        internal static string _PowerIntegralMS22_EN {
            get {
                return ResourceManager.GetString("_PowerIntegralMS22_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   電力量(MS22) を含む類似した文字列を検索します。
        /// </summary>
        internal static string _PowerIntegralMS22_JP {
            get {
                return ResourceManager.GetString("_PowerIntegralMS22_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Power(MS22) を含む類似した文字列を検索します。
        /// </summary>
        internal static string _PowerMS22_EN {
            get {
                return ResourceManager.GetString("_PowerMS22_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   電力(MS22) を含む類似した文字列を検索します。
        /// </summary>
        internal static string _PowerMS22_JP {
            get {
                return ResourceManager.GetString("_PowerMS22_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Process を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Process_EN {
            get {
                return ResourceManager.GetString("_Process_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   データ取得工程 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Process_JP {
            get {
                return ResourceManager.GetString("_Process_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Process end type を含む類似した文字列を検索します。
        /// </summary>
        internal static string _ProcessEndType_EN {
            get {
                return ResourceManager.GetString("_ProcessEndType_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   終了工程区分 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _ProcessEndType_JP {
            get {
                return ResourceManager.GetString("_ProcessEndType_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   工程を選択してください。 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _ProcessIsNotSelected_EN {
            get {
                return ResourceManager.GetString("_ProcessIsNotSelected_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   工程を選択してください。 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _ProcessIsNotSelected_JP {
            get {
                return ResourceManager.GetString("_ProcessIsNotSelected_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Process name を含む類似した文字列を検索します。
        /// </summary>
        internal static string _ProcessName_EN {
            get {
                return ResourceManager.GetString("_ProcessName_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   工程名 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _ProcessName_JP {
            get {
                return ResourceManager.GetString("_ProcessName_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Production Efficiency を含む類似した文字列を検索します。
        /// </summary>
        internal static string _ProductionEfficiency_EN {
            get {
                return ResourceManager.GetString("_ProductionEfficiency_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   車種別生産効率 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _ProductionEfficiency_JP {
            get {
                return ResourceManager.GetString("_ProductionEfficiency_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   実働時平均ヒューム量 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _RealWorkAverageFumeAmount_EN {
            get {
                return ResourceManager.GetString("_RealWorkAverageFumeAmount_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   実働時平均ヒューム量 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _RealWorkAverageFumeAmount_JP {
            get {
                return ResourceManager.GetString("_RealWorkAverageFumeAmount_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Redrawing Graph を含む類似した文字列を検索します。
        /// </summary>
        internal static string _RedrawingGraph_EN {
            get {
                return ResourceManager.GetString("_RedrawingGraph_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   グラフ再描画処理 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _RedrawingGraph_JP {
            get {
                return ResourceManager.GetString("_RedrawingGraph_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Reset を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Reset_EN {
            get {
                return ResourceManager.GetString("_Reset_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   リセット を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Reset_JP {
            get {
                return ResourceManager.GetString("_Reset_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   RobotBaseB を含む類似した文字列を検索します。
        /// </summary>
        internal static string _RobotBaseB_EN {
            get {
                return ResourceManager.GetString("_RobotBaseB_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   ロボット基地局 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _RobotBaseB_JP {
            get {
                return ResourceManager.GetString("_RobotBaseB_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   % 超え率 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Search40Rate_EN {
            get {
                return ResourceManager.GetString("_Search40Rate_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   % 超え率 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Search40Rate_JP {
            get {
                return ResourceManager.GetString("_Search40Rate_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   検索条件 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _SearchCondition_EN {
            get {
                return ResourceManager.GetString("_SearchCondition_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   検索条件 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _SearchCondition_JP {
            get {
                return ResourceManager.GetString("_SearchCondition_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   選択 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Select_EN {
            get {
                return ResourceManager.GetString("_Select_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   選択 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Select_JP {
            get {
                return ResourceManager.GetString("_Select_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Selected machines を含む類似した文字列を検索します。
        /// </summary>
        internal static string _SelectedMachines_EN {
            get {
                return ResourceManager.GetString("_SelectedMachines_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   選択された機械 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _SelectedMachines_JP {
            get {
                return ResourceManager.GetString("_SelectedMachines_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Select Machine を含む類似した文字列を検索します。
        /// </summary>
        internal static string _SelectMachine_EN {
            get {
                return ResourceManager.GetString("_SelectMachine_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   機械選択 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _SelectMachine_JP {
            get {
                return ResourceManager.GetString("_SelectMachine_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Select machine list を含む類似した文字列を検索します。
        /// </summary>
        internal static string _SelectMachineList_EN {
            get {
                return ResourceManager.GetString("_SelectMachineList_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   機械リスト選択中 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _SelectMachineList_JP {
            get {
                return ResourceManager.GetString("_SelectMachineList_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   停滞運転時平均ヒューム量 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _StagnationInOperationAverageFumeAmount_EN {
            get {
                return ResourceManager.GetString("_StagnationInOperationAverageFumeAmount_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   停滞運転時平均ヒューム量 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _StagnationInOperationAverageFumeAmount_JP {
            get {
                return ResourceManager.GetString("_StagnationInOperationAverageFumeAmount_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Start Date/Time を含む類似した文字列を検索します。
        /// </summary>
        internal static string _StartDate_EN {
            get {
                return ResourceManager.GetString("_StartDate_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   開始日時 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _StartDate_JP {
            get {
                return ResourceManager.GetString("_StartDate_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Stop Reason を含む類似した文字列を検索します。
        /// </summary>
        internal static string _StopReason_EN {
            get {
                return ResourceManager.GetString("_StopReason_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   停止原因 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _StopReason_JP {
            get {
                return ResourceManager.GetString("_StopReason_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   Straight を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Straight_EN {
            get {
                return ResourceManager.GetString("_Straight_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   ストレート を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Straight_JP {
            get {
                return ResourceManager.GetString("_Straight_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   母材 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Substrate_EN {
            get {
                return ResourceManager.GetString("_Substrate_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   母材 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _Substrate_JP {
            get {
                return ResourceManager.GetString("_Substrate_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   System を含む類似した文字列を検索します。
        /// </summary>
        internal static string _System_EN {
            get {
                return ResourceManager.GetString("_System_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   システム を含む類似した文字列を検索します。
        /// </summary>
        internal static string _System_JP {
            get {
                return ResourceManager.GetString("_System_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   System 2 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _System2_EN {
            get {
                return ResourceManager.GetString("_System2_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   指定されたTabletからは、機械情報が 2 台以上取得できました。機械を選択してください。 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _System2_JP {
            get {
                return ResourceManager.GetString("_System2_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   [機械] システム番号 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _SystemNo_EN {
            get {
                return ResourceManager.GetString("_SystemNo_EN", resourceCulture);
            }
        }

        /// <summary>
        ///   [機械] システム番号 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _SystemNo_JP {
            get {
                return ResourceManager.GetString("_SystemNo_JP", resourceCulture);
            }
        }

        /// <summary>
        ///   システム数 を含む類似した文字列を検索します。
        /// </summary>
        internal static string _SystemNum_EN {
            get {
                return ResourceManager.GetString("_SystemNum_EN", resourceCulture);
            }
        }
    }
}

#pragma warning restore 1591
