namespace EvlaTix.KMV.Resources {
    /// <summary>
    ///   埋め込まれた他言語版リソースを含む文字列のための型指定リソース クラスなどです。
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder クラスが ResGen
    // または Visual Studio のようなツールを使用して自動生成されました。
    // メンバーを追加または削除するには、.ResX ファイルを編集して、/str オプションと共に
    // ResGen を実行し直すか、または VS プロジェクトをビルドし直します。
    internal partial class CommonResString {
        
        internal static string _SystemNum_JP {
            get {
                return ResourceManager.GetString("_SystemNum_JP", resourceCulture);
            }
        }
        
        internal static string _TermsCancel_EN {
            get {
                return ResourceManager.GetString("_TermsCancel_EN", resourceCulture);
            }
        }
        
        internal static string _TermsCancel_JP {
            get {
                return ResourceManager.GetString("_TermsCancel_JP", resourceCulture);
            }
        }
        
        internal static string _TheoreticalLegLength_EN {
            get {
                return ResourceManager.GetString("_TheoreticalLegLength_EN", resourceCulture);
            }
        }
        
        internal static string _TheoreticalLegLength_JP {
            get {
                return ResourceManager.GetString("_TheoreticalLegLength_JP", resourceCulture);
            }
        }
        
        internal static string _TheoreticalWeldWeight_EN {
            get {
                return ResourceManager.GetString("_TheoreticalWeldWeight_EN", resourceCulture);
            }
        }
        
        internal static string _TheoreticalWeldWeight_JP {
            get {
                return ResourceManager.GetString("_TheoreticalWeldWeight_JP", resourceCulture);
            }
        }
        
        internal static string _Time_EN {
            get {
                return ResourceManager.GetString("_Time_EN", resourceCulture);
            }
        }
        
        internal static string _Time_JP {
            get {
                return ResourceManager.GetString("_Time_JP", resourceCulture);
            }
        }
        
        internal static string _TimeMinute_EN {
            get {
                return ResourceManager.GetString("_TimeMinute_EN", resourceCulture);
            }
        }
        
        internal static string _TimeMinute_JP {
            get {
                return ResourceManager.GetString("_TimeMinute_JP", resourceCulture);
            }
        }
        
        internal static string _TimePer_EN {
            get {
                return ResourceManager.GetString("_TimePer_EN", resourceCulture);
            }
        }
        
        internal static string _TimePer_JP {
            get {
                return ResourceManager.GetString("_TimePer_JP", resourceCulture);
            }
        }
        
        internal static string _Tool_EN {
            get {
                return ResourceManager.GetString("_Tool_EN", resourceCulture);
            }
        }
        
        internal static string _Tool_JP {
            get {
                return ResourceManager.GetString("_Tool_JP", resourceCulture);
            }
        }
        
        internal static string _ToolDiameter_EN {
            get {
                return ResourceManager.GetString("_ToolDiameter_EN", resourceCulture);
            }
        }
        
        internal static string _ToolDiameter_JP {
            get {
                return ResourceManager.GetString("_ToolDiameter_JP", resourceCulture);
            }
        }
        
        internal static string _ToolId_EN {
            get {
                return ResourceManager.GetString("_ToolId_EN", resourceCulture);
            }
        }
        
        internal static string _ToolId_JP {
            get {
                return ResourceManager.GetString("_ToolId_JP", resourceCulture);
            }
        }
        
        internal static string _ToolMajorCategory_EN {
            get {
                return ResourceManager.GetString("_ToolMajorCategory_EN", resourceCulture);
            }
        }
        
        internal static string _ToolMajorCategory_JP {
            get {
                return ResourceManager.GetString("_ToolMajorCategory_JP", resourceCulture);
            }
        }
        
        internal static string _ToolMinorCategory_EN {
            get {
                return ResourceManager.GetString("_ToolMinorCategory_EN", resourceCulture);
            }
        }
        
        internal static string _ToolMinorCategory_JP {
            get {
                return ResourceManager.GetString("_ToolMinorCategory_JP", resourceCulture);
            }
        }
        
        internal static string _ToolName_EN {
            get {
                return ResourceManager.GetString("_ToolName_EN", resourceCulture);
            }
        }
        
        internal static string _ToolName_JP {
            get {
                return ResourceManager.GetString("_ToolName_JP", resourceCulture);
            }
        }
        
        internal static string _ToolNum_EN {
            get {
                return ResourceManager.GetString("_ToolNum_EN", resourceCulture);
            }
        }
        
        internal static string _ToolNum_JP {
            get {
                return ResourceManager.GetString("_ToolNum_JP", resourceCulture);
            }
        }
        
        internal static string _ToolSearch_EN {
            get {
                return ResourceManager.GetString("_ToolSearch_EN", resourceCulture);
            }
        }
        
        internal static string _ToolSearch_JP {
            get {
                return ResourceManager.GetString("_ToolSearch_JP", resourceCulture);
            }
        }
        
        internal static string _ToolType_EN {
            get {
                return ResourceManager.GetString("_ToolType_EN", resourceCulture);
            }
        }
        
        internal static string _ToolType_JP {
            get {
                return ResourceManager.GetString("_ToolType_JP", resourceCulture);
            }
        }
        
        internal static string _TorqueFeatureNotRegistered_EN {
            get {
                return ResourceManager.GetString("_TorqueFeatureNotRegistered_EN", resourceCulture);
            }
        }
        
        internal static string _TorqueFeatureNotRegistered_JP {
            get {
                return ResourceManager.GetString("_TorqueFeatureNotRegistered_JP", resourceCulture);
            }
        }
        
        internal static string _TorquePresence_EN {
            get {
                return ResourceManager.GetString("_TorquePresence_EN", resourceCulture);
            }
        }
        
        internal static string _TorquePresence_JP {
            get {
                return ResourceManager.GetString("_TorquePresence_JP", resourceCulture);
            }
        }
        
        internal static string _TrainingResultName_EN {
            get {
                return ResourceManager.GetString("_TrainingResultName_EN", resourceCulture);
            }
        }
        
        internal static string _TrainingResultName_JP {
            get {
                return ResourceManager.GetString("_TrainingResultName_JP", resourceCulture);
            }
        }
        
        internal static string _Update_EN {
            get {
                return ResourceManager.GetString("_Update_EN", resourceCulture);
            }
        }
        
        internal static string _Update_JP {
            get {
                return ResourceManager.GetString("_Update_JP", resourceCulture);
            }
        }
        
        internal static string _Warning_EN {
            get {
                return ResourceManager.GetString("_Warning_EN", resourceCulture);
            }
        }
        
        internal static string _Warning_JP {
            get {
                return ResourceManager.GetString("_Warning_JP", resourceCulture);
            }
        }
        
        internal static string _WaveDash_EN {
            get {
                return ResourceManager.GetString("_WaveDash_EN", resourceCulture);
            }
        }
        
        internal static string _WaveDash_JP {
            get {
                return ResourceManager.GetString("_WaveDash_JP", resourceCulture);
            }
        }
        
        internal static string _WeldingAmount_EN {
            get {
                return ResourceManager.GetString("_WeldingAmount_EN", resourceCulture);
            }
        }
        
        internal static string _WeldingAmount_JP {
            get {
                return ResourceManager.GetString("_WeldingAmount_JP", resourceCulture);
            }
        }
        
        internal static string _WirelessIpAddress_EN {
            get {
                return ResourceManager.GetString("_WirelessIpAddress_EN", resourceCulture);
            }
        }
        
        internal static string _WirelessIpAddress_JP {
            get {
                return ResourceManager.GetString("_WirelessIpAddress_JP", resourceCulture);
            }
        }
        
        internal static string _WorkerId_EN {
            get {
                return ResourceManager.GetString("_WorkerId_EN", resourceCulture);
            }
        }
        
        internal static string _WorkerId_JP {
            get {
                return ResourceManager.GetString("_WorkerId_JP", resourceCulture);
            }
        }
        
        internal static string _WorkId_EN {
            get {
                return ResourceManager.GetString("_WorkId_EN", resourceCulture);
            }
        }
        
        internal static string _WorkId_JP {
            get {
                return ResourceManager.GetString("_WorkId_JP", resourceCulture);
            }
        }
        
        internal static string _WorkName_EN {
            get {
                return ResourceManager.GetString("_WorkName_EN", resourceCulture);
            }
        }
        
        internal static string _WorkName_JP {
            get {
                return ResourceManager.GetString("_WorkName_JP", resourceCulture);
            }
        }
        
        internal static string _WorkPartNumber_EN {
            get {
                return ResourceManager.GetString("_WorkPartNumber_EN", resourceCulture);
            }
        }
        
        internal static string _WorkPartNumber_JP {
            get {
                return ResourceManager.GetString("_WorkPartNumber_JP", resourceCulture);
            }
        }

        internal static string AdminAccountMixin_1_EN {
            get {
                return ResourceManager.GetString("AdminAccountMixin_1_EN", resourceCulture);
            }
        }
        
        internal static string AdminAccountMixin_1_JP {
            get {
                return ResourceManager.GetString("AdminAccountMixin_1_JP", resourceCulture);
            }
        }
        
        internal static string AdminAccountMixin_2_EN {
            get {
                return ResourceManager.GetString("AdminAccountMixin_2_EN", resourceCulture);
            }
        }
        
        internal static string AdminAccountMixin_2_JP {
            get {
                return ResourceManager.GetString("AdminAccountMixin_2_JP", resourceCulture);
            }
        }
        
        internal static string AdminAccountMixin_3_EN {
            get {
                return ResourceManager.GetString("AdminAccountMixin_3_EN", resourceCulture);
            }
        }
        
        internal static string AdminAccountMixin_3_JP {
            get {
                return ResourceManager.GetString("AdminAccountMixin_3_JP", resourceCulture);
            }
        }
        
        internal static string AdminAccountMixin_4_EN {
            get {
                return ResourceManager.GetString("AdminAccountMixin_4_EN", resourceCulture);
            }
        }
        
        internal static string AdminAccountMixin_4_JP {
            get {
                return ResourceManager.GetString("AdminAccountMixin_4_JP", resourceCulture);
            }
        }
        
        internal static string AdminAccountMixin_5_EN {
            get {
                return ResourceManager.GetString("AdminAccountMixin_5_EN", resourceCulture);
            }
        }
        
        internal static string AdminAccountMixin_5_JP {
            get {
                return ResourceManager.GetString("AdminAccountMixin_5_JP", resourceCulture);
            }
        }
        
        internal static string AdminAccountMixin_6_EN {
            get {
                return ResourceManager.GetString("AdminAccountMixin_6_EN", resourceCulture);
            }
        }
        
        internal static string AdminAccountMixin_6_JP {
            get {
                return ResourceManager.GetString("AdminAccountMixin_6_JP", resourceCulture);
            }
        }
        
        internal static string AdminAccountMixin_7_EN {
            get {
                return ResourceManager.GetString("AdminAccountMixin_7_EN", resourceCulture);
            }
        }
        
        internal static string AdminAccountMixin_7_JP {
            get {
                return ResourceManager.GetString("AdminAccountMixin_7_JP", resourceCulture);
            }
        }
        
        internal static string AdminAccountMixin_8_EN {
            get {
                return ResourceManager.GetString("AdminAccountMixin_8_EN", resourceCulture);
            }
        }
        
        internal static string AdminAccountMixin_8_JP {
            get {
                return ResourceManager.GetString("AdminAccountMixin_8_JP", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_1_EN {
            get {
                return ResourceManager.GetString("AdminEditForm_1_EN", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_1_JP {
            get {
                return ResourceManager.GetString("AdminEditForm_1_JP", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_10_EN {
            get {
                return ResourceManager.GetString("AdminEditForm_10_EN", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_10_JP {
            get {
                return ResourceManager.GetString("AdminEditForm_10_JP", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_11_EN {
            get {
                return ResourceManager.GetString("AdminEditForm_11_EN", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_11_JP {
            get {
                return ResourceManager.GetString("AdminEditForm_11_JP", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_12_EN {
            get {
                return ResourceManager.GetString("AdminEditForm_12_EN", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_12_JP {
            get {
                return ResourceManager.GetString("AdminEditForm_12_JP", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_13_EN {
            get {
                return ResourceManager.GetString("AdminEditForm_13_EN", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_13_JP {
            get {
                return ResourceManager.GetString("AdminEditForm_13_JP", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_14_EN {
            get {
                return ResourceManager.GetString("AdminEditForm_14_EN", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_14_JP {
            get {
                return ResourceManager.GetString("AdminEditForm_14_JP", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_15_EN {
            get {
                return ResourceManager.GetString("AdminEditForm_15_EN", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_15_JP {
            get {
                return ResourceManager.GetString("AdminEditForm_15_JP", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_16_EN {
            get {
                return ResourceManager.GetString("AdminEditForm_16_EN", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_16_JP {
            get {
                return ResourceManager.GetString("AdminEditForm_16_JP", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_17_EN {
            get {
                return ResourceManager.GetString("AdminEditForm_17_EN", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_17_JP {
            get {
                return ResourceManager.GetString("AdminEditForm_17_JP", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_18_EN {
            get {
                return ResourceManager.GetString("AdminEditForm_18_EN", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_18_JP {
            get {
                return ResourceManager.GetString("AdminEditForm_18_JP", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_19_EN {
            get {
                return ResourceManager.GetString("AdminEditForm_19_EN", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_19_JP {
            get {
                return ResourceManager.GetString("AdminEditForm_19_JP", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_2_EN {
            get {
                return ResourceManager.GetString("AdminEditForm_2_EN", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_2_JP {
            get {
                return ResourceManager.GetString("AdminEditForm_2_JP", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_20_EN {
            get {
                return ResourceManager.GetString("AdminEditForm_20_EN", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_20_JP {
            get {
                return ResourceManager.GetString("AdminEditForm_20_JP", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_21_EN {
            get {
                return ResourceManager.GetString("AdminEditForm_21_EN", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_21_JP {
            get {
                return ResourceManager.GetString("AdminEditForm_21_JP", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_24_EN {
            get {
                return ResourceManager.GetString("AdminEditForm_24_EN", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_24_JP {
            get {
                return ResourceManager.GetString("AdminEditForm_24_JP", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_25_EN {
            get {
                return ResourceManager.GetString("AdminEditForm_25_EN", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_25_JP {
            get {
                return ResourceManager.GetString("AdminEditForm_25_JP", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_26_EN {
            get {
                return ResourceManager.GetString("AdminEditForm_26_EN", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_26_JP {
            get {
                return ResourceManager.GetString("AdminEditForm_26_JP", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_27_EN {
            get {
                return ResourceManager.GetString("AdminEditForm_27_EN", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_27_JP {
            get {
                return ResourceManager.GetString("AdminEditForm_27_JP", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_28_EN {
            get {
                return ResourceManager.GetString("AdminEditForm_28_EN", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_28_JP {
            get {
                return ResourceManager.GetString("AdminEditForm_28_JP", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_29_EN {
            get {
                return ResourceManager.GetString("AdminEditForm_29_EN", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_29_JP {
            get {
                return ResourceManager.GetString("AdminEditForm_29_JP", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_3_EN {
            get {
                return ResourceManager.GetString("AdminEditForm_3_EN", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_3_JP {
            get {
                return ResourceManager.GetString("AdminEditForm_3_JP", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_30_EN {
            get {
                return ResourceManager.GetString("AdminEditForm_30_EN", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_30_JP {
            get {
                return ResourceManager.GetString("AdminEditForm_30_JP", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_4_EN {
            get {
                return ResourceManager.GetString("AdminEditForm_4_EN", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_4_JP {
            get {
                return ResourceManager.GetString("AdminEditForm_4_JP", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_5_EN {
            get {
                return ResourceManager.GetString("AdminEditForm_5_EN", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_5_JP {
            get {
                return ResourceManager.GetString("AdminEditForm_5_JP", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_6_EN {
            get {
                return ResourceManager.GetString("AdminEditForm_6_EN", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_6_JP {
            get {
                return ResourceManager.GetString("AdminEditForm_6_JP", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_7_EN {
            get {
                return ResourceManager.GetString("AdminEditForm_7_EN", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_7_JP {
            get {
                return ResourceManager.GetString("AdminEditForm_7_JP", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_8_EN {
            get {
                return ResourceManager.GetString("AdminEditForm_8_EN", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_8_JP {
            get {
                return ResourceManager.GetString("AdminEditForm_8_JP", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_9_EN {
            get {
                return ResourceManager.GetString("AdminEditForm_9_EN", resourceCulture);
            }
        }
        
        internal static string AdminEditForm_9_JP {
            get {
                return ResourceManager.GetString("AdminEditForm_9_JP", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_1_EN {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_1_JP {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_10_EN {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_10_EN", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_10_JP {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_10_JP", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_11_EN {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_11_EN", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_11_JP {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_11_JP", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_12_EN {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_12_EN", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_12_JP {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_12_JP", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_13_EN {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_13_EN", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_13_JP {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_13_JP", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_14_EN {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_14_EN", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_14_JP {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_14_JP", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_15_EN {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_15_EN", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_15_JP {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_15_JP", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_16_EN {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_16_EN", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_16_JP {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_16_JP", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_17_EN {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_17_EN", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_17_JP {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_17_JP", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_18_EN {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_18_EN", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_18_JP {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_18_JP", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_19_EN {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_19_EN", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_19_JP {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_19_JP", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_2_EN {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_2_JP {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_20_EN {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_20_EN", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_20_JP {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_20_JP", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_21_EN {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_21_EN", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_21_JP {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_21_JP", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_22_EN {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_22_EN", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_22_JP {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_22_JP", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_23_EN {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_23_EN", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_23_JP {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_23_JP", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_24_EN {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_24_EN", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_24_JP {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_24_JP", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_25_EN {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_25_EN", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_25_JP {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_25_JP", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_26_EN {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_26_EN", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_26_JP {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_26_JP", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_27_EN {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_27_EN", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_27_JP {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_27_JP", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_28_EN {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_28_EN", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_28_JP {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_28_JP", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_3_EN {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_3_EN", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_3_JP {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_3_JP", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_4_EN {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_4_EN", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_4_JP {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_4_JP", resourceCulture);
            }
        }

        internal static string AdminFunctionsSeq_5_EN {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_5_EN", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_5_JP {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_5_JP", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_6_EN {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_6_EN", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_6_JP {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_6_JP", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_7_EN {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_7_EN", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_7_JP {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_7_JP", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_8_EN {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_8_EN", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_8_JP {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_8_JP", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_9_EN {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_9_EN", resourceCulture);
            }
        }
        
        internal static string AdminFunctionsSeq_9_JP {
            get {
                return ResourceManager.GetString("AdminFunctionsSeq_9_JP", resourceCulture);
            }
        }

        internal static string AggregateColumns_1_EN {
            get {
                return ResourceManager.GetString("AggregateColumns_1_EN", resourceCulture);
            }
        }
        
        internal static string AggregateColumns_1_JP {
            get {
                return ResourceManager.GetString("AggregateColumns_1_JP", resourceCulture);
            }
        }
        
        internal static string AggregateColumns_10_EN {
            get {
                return ResourceManager.GetString("AggregateColumns_10_EN", resourceCulture);
            }
        }
        
        internal static string AggregateColumns_10_JP {
            get {
                return ResourceManager.GetString("AggregateColumns_10_JP", resourceCulture);
            }
        }
        
        internal static string AggregateColumns_100_EN {
            get {
                return ResourceManager.GetString("AggregateColumns_100_EN", resourceCulture);
            }
        }
        
        internal static string AggregateColumns_100_JP {
            get {
                return ResourceManager.GetString("AggregateColumns_100_JP", resourceCulture);
            }
        }
        
        internal static string AggregateColumns_101_EN {
            get {
                return ResourceManager.GetString("AggregateColumns_101_EN", resourceCulture);
            }
        }
        
        internal static string AggregateColumns_101_JP {
            get {
                return ResourceManager.GetString("AggregateColumns_101_JP", resourceCulture);
            }
        }
        
        internal static string AggregateColumns_102_EN {
            get {
                return ResourceManager.GetString("AggregateColumns_102_EN", resourceCulture);
            }
        }
        
        internal static string AggregateColumns_102_JP {
            get {
                return ResourceManager.GetString("AggregateColumns_102_JP", resourceCulture);
            }
        }
        
        internal static string AggregateColumns_103_EN {
            get {
                return ResourceManager.GetString("AggregateColumns_103_EN", resourceCulture);
            }
        }
        
        internal static string AggregateColumns_103_JP {
            get {
                return ResourceManager.GetString("AggregateColumns_103_JP", resourceCulture);
            }
        }
        
        internal static string AggregateColumns_104_EN {
            get {
                return ResourceManager.GetString("AggregateColumns_104_EN", resourceCulture);
            }
        }
        
        internal static string AggregateColumns_104_JP {
            get {
                return ResourceManager.GetString("AggregateColumns_104_JP", resourceCulture);
            }
        }
        
        internal static string AggregateColumns_105_EN {
            get {
                return ResourceManager.GetString("AggregateColumns_105_EN", resourceCulture);
            }
        }
        
        internal static string AggregateColumns_105_JP {
            get {
                return ResourceManager.GetString("AggregateColumns_105_JP", resourceCulture);
            }
        }
        
        internal static string AggregateColumns_106_EN {
            get {
                return ResourceManager.GetString("AggregateColumns_106_EN", resourceCulture);
            }
        }
        
        internal static string AggregateColumns_106_JP {
            get {
                return ResourceManager.GetString("AggregateColumns_106_JP", resourceCulture);
            }
        }
        
        internal static string AggregateColumns_107_EN {
            get {
                return ResourceManager.GetString("AggregateColumns_107_EN", resourceCulture);
            }
        }
        
        internal static string AggregateColumns_107_JP {
            get {
                return ResourceManager.GetString("AggregateColumns_107_JP", resourceCulture);
            }
        }
    }
}
