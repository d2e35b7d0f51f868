namespace GalleVio.Resources {
    /// <summary>
    ///   検索、指定したリソースなどを強く型指定されたリソース クラスです。
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder クラスが ResGen
    // または Visual Studio のようなツールを使用して自動生成されました。
    // メンバーを追加または削除するには、.ResX ファイルを編集して、/str オプションと共に
    // ResGen を実行し直すか、または VS プロジェクトをビルドし直します。
    internal partial class CommonResString {

        internal static string MailNotificationType_6_JP {
            get {
                return ResourceManager.GetString("MailNotificationType_6_JP", resourceCulture);
            }
        }

        internal static string MailNotificationType_7_EN {
            get {
                return ResourceManager.GetString("MailNotificationType_7_EN", resourceCulture);
            }
        }

        internal static string MailNotificationType_7_JP {
            get {
                return ResourceManager.GetString("MailNotificationType_7_JP", resourceCulture);
            }
        }

        internal static string MailNotificationType_8_EN {
            get {
                return ResourceManager.GetString("MailNotificationType_8_EN", resourceCulture);
            }
        }

        internal static string MailNotificationType_8_JP {
            get {
                return ResourceManager.GetString("MailNotificationType_8_JP", resourceCulture);
            }
        }

        internal static string MailNotificationType_9_EN {
            get {
                return ResourceManager.GetString("MailNotificationType_9_EN", resourceCulture);
            }
        }

        internal static string MailNotificationType_9_JP {
            get {
                return ResourceManager.GetString("MailNotificationType_9_JP", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_1_EN {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_1_EN", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_1_JP {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_1_JP", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_10_EN {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_10_EN", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_10_JP {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_10_JP", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_11_EN {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_11_EN", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_11_JP {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_11_JP", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_12_EN {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_12_EN", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_12_JP {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_12_JP", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_13_EN {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_13_EN", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_13_JP {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_13_JP", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_14_EN {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_14_EN", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_14_JP {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_14_JP", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_15_EN {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_15_EN", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_15_JP {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_15_JP", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_16_EN {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_16_EN", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_16_JP {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_16_JP", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_17_EN {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_17_EN", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_17_JP {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_17_JP", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_18_EN {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_18_EN", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_18_JP {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_18_JP", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_19_EN {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_19_EN", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_19_JP {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_19_JP", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_2_EN {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_2_EN", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_2_JP {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_2_JP", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_20_EN {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_20_EN", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_20_JP {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_20_JP", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_21_EN {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_21_EN", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_21_JP {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_21_JP", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_22_EN {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_22_EN", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_22_JP {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_22_JP", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_3_EN {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_3_EN", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_3_JP {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_3_JP", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_4_EN {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_4_EN", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_4_JP {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_4_JP", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_5_EN {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_5_EN", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_5_JP {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_5_JP", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_6_EN {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_6_EN", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_6_JP {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_6_JP", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_7_EN {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_7_EN", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_7_JP {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_7_JP", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_8_EN {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_8_EN", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_8_JP {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_8_JP", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_9_EN {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_9_EN", resourceCulture);
            }
        }

        internal static string MainAxisSamplingDataType_9_JP {
            get {
                return ResourceManager.GetString("MainAxisSamplingDataType_9_JP", resourceCulture);
            }
        }

        internal static string McAccident2DocumentType_1_EN {
            get {
                return ResourceManager.GetString("McAccident2DocumentType_1_EN", resourceCulture);
            }
        }

        internal static string McAccident2DocumentType_1_JP {
            get {
                return ResourceManager.GetString("McAccident2DocumentType_1_JP", resourceCulture);
            }
        }

        internal static string McAccident2DocumentType_2_EN {
            get {
                return ResourceManager.GetString("McAccident2DocumentType_2_EN", resourceCulture);
            }
        }

        internal static string McAccident2DocumentType_2_JP {
            get {
                return ResourceManager.GetString("McAccident2DocumentType_2_JP", resourceCulture);
            }
        }

        internal static string McAccident2DocumentType_3_EN {
            get {
                return ResourceManager.GetString("McAccident2DocumentType_3_EN", resourceCulture);
            }
        }

        internal static string McAccident2DocumentType_3_JP {
            get {
                return ResourceManager.GetString("McAccident2DocumentType_3_JP", resourceCulture);
            }
        }

        internal static string McAccident2DocumentType_4_EN {
            get {
                return ResourceManager.GetString("McAccident2DocumentType_4_EN", resourceCulture);
            }
        }

        internal static string McAccident2DocumentType_4_JP {
            get {
                return ResourceManager.GetString("McAccident2DocumentType_4_JP", resourceCulture);
            }
        }

        internal static string McAccident2OperationType_1_EN {
            get {
                return ResourceManager.GetString("McAccident2OperationType_1_EN", resourceCulture);
            }
        }

        internal static string McAccident2OperationType_1_JP {
            get {
                return ResourceManager.GetString("McAccident2OperationType_1_JP", resourceCulture);
            }
        }

        internal static string McAccident2OperationType_2_EN {
            get {
                return ResourceManager.GetString("McAccident2OperationType_2_EN", resourceCulture);
            }
        }

        internal static string McAccident2OperationType_2_JP {
            get {
                return ResourceManager.GetString("McAccident2OperationType_2_JP", resourceCulture);
            }
        }

        internal static string McAccident2OperationType_3_EN {
            get {
                return ResourceManager.GetString("McAccident2OperationType_3_EN", resourceCulture);
            }
        }

        internal static string McAccident2OperationType_3_JP {
            get {
                return ResourceManager.GetString("McAccident2OperationType_3_JP", resourceCulture);
            }
        }

        internal static string McAccident2OperationType_4_EN {
            get {
                return ResourceManager.GetString("McAccident2OperationType_4_EN", resourceCulture);
            }
        }

        internal static string McAccident2OperationType_4_JP {
            get {
                return ResourceManager.GetString("McAccident2OperationType_4_JP", resourceCulture);
            }
        }

        internal static string McAccident2OperationType_5_EN {
            get {
                return ResourceManager.GetString("McAccident2OperationType_5_EN", resourceCulture);
            }
        }

        internal static string McAccident2OperationType_5_JP {
            get {
                return ResourceManager.GetString("McAccident2OperationType_5_JP", resourceCulture);
            }
        }

        internal static string McAccident2OperationType_6_EN {
            get {
                return ResourceManager.GetString("McAccident2OperationType_6_EN", resourceCulture);
            }
        }

        internal static string McAccident2OperationType_6_JP {
            get {
                return ResourceManager.GetString("McAccident2OperationType_6_JP", resourceCulture);
            }
        }

        internal static string McAccident2PauseReasonType_1_EN {
            get {
                return ResourceManager.GetString("McAccident2PauseReasonType_1_EN", resourceCulture);
            }
        }

        internal static string McAccident2PauseReasonType_1_JP {
            get {
                return ResourceManager.GetString("McAccident2PauseReasonType_1_JP", resourceCulture);
            }
        }

        internal static string McAccident2PauseReasonType_2_EN {
            get {
                return ResourceManager.GetString("McAccident2PauseReasonType_2_EN", resourceCulture);
            }
        }

        internal static string McAccident2PauseReasonType_2_JP {
            get {
                return ResourceManager.GetString("McAccident2PauseReasonType_2_JP", resourceCulture);
            }
        }

        internal static string McAccident2PauseReasonType_3_EN {
            get {
                return ResourceManager.GetString("McAccident2PauseReasonType_3_EN", resourceCulture);
            }
        }

        internal static string McAccident2PauseReasonType_3_JP {
            get {
                return ResourceManager.GetString("McAccident2PauseReasonType_3_JP", resourceCulture);
            }
        }

        internal static string McAccident2PauseReasonType_4_EN {
            get {
                return ResourceManager.GetString("McAccident2PauseReasonType_4_EN", resourceCulture);
            }
        }

        internal static string McAccident2PauseReasonType_4_JP {
            get {
                return ResourceManager.GetString("McAccident2PauseReasonType_4_JP", resourceCulture);
            }
        }

        internal static string McAccident2PauseReasonType_5_EN {
            get {
                return ResourceManager.GetString("McAccident2PauseReasonType_5_EN", resourceCulture);
            }
        }

        internal static string McAccident2PauseReasonType_5_JP {
            get {
                return ResourceManager.GetString("McAccident2PauseReasonType_5_JP", resourceCulture);
            }
        }

        internal static string McAccident2SpecialtyType_1_EN {
            get {
                return ResourceManager.GetString("McAccident2SpecialtyType_1_EN", resourceCulture);
            }
        }

        internal static string McAccident2SpecialtyType_1_JP {
            get {
                return ResourceManager.GetString("McAccident2SpecialtyType_1_JP", resourceCulture);
            }
        }

        internal static string McAccident2SpecialtyType_2_EN {
            get {
                return ResourceManager.GetString("McAccident2SpecialtyType_2_EN", resourceCulture);
            }
        }

        internal static string McAccident2SpecialtyType_2_JP {
            get {
                return ResourceManager.GetString("McAccident2SpecialtyType_2_JP", resourceCulture);
            }
        }

        internal static string McAccident2SpecialtyType_3_EN {
            get {
                return ResourceManager.GetString("McAccident2SpecialtyType_3_EN", resourceCulture);
            }
        }

        internal static string McAccident2SpecialtyType_3_JP {
            get {
                return ResourceManager.GetString("McAccident2SpecialtyType_3_JP", resourceCulture);
            }
        }

        internal static string McAccident2StateType_1_EN {
            get {
                return ResourceManager.GetString("McAccident2StateType_1_EN", resourceCulture);
            }
        }

        internal static string McAccident2StateType_1_JP {
            get {
                return ResourceManager.GetString("McAccident2StateType_1_JP", resourceCulture);
            }
        }

        internal static string McAccident2StateType_2_EN {
            get {
                return ResourceManager.GetString("McAccident2StateType_2_EN", resourceCulture);
            }
        }

        internal static string McAccident2StateType_2_JP {
            get {
                return ResourceManager.GetString("McAccident2StateType_2_JP", resourceCulture);
            }
        }

        internal static string McAccident2StateType_3_EN {
            get {
                return ResourceManager.GetString("McAccident2StateType_3_EN", resourceCulture);
            }
        }

        internal static string McAccident2StateType_3_JP {
            get {
                return ResourceManager.GetString("McAccident2StateType_3_JP", resourceCulture);
            }
        }

        internal static string McAccident2StateType_4_EN {
            get {
                return ResourceManager.GetString("McAccident2StateType_4_EN", resourceCulture);
            }
        }

        internal static string McAccident2StateType_4_JP {
            get {
                return ResourceManager.GetString("McAccident2StateType_4_JP", resourceCulture);
            }
        }

        internal static string McAccident2StateType_5_EN {
            get {
                return ResourceManager.GetString("McAccident2StateType_5_EN", resourceCulture);
            }
        }

        internal static string McAccident2StateType_5_JP {
            get {
                return ResourceManager.GetString("McAccident2StateType_5_JP", resourceCulture);
            }
        }

        internal static string McAccident2StateType_6_EN {
            get {
                return ResourceManager.GetString("McAccident2StateType_6_EN", resourceCulture);
            }
        }

        internal static string McAccident2StateType_6_JP {
            get {
                return ResourceManager.GetString("McAccident2StateType_6_JP", resourceCulture);
            }
        }

        internal static string McAccidentState_1_EN {
            get {
                return ResourceManager.GetString("McAccidentState_1_EN", resourceCulture);
            }
        }

        internal static string McAccidentState_1_JP {
            get {
                return ResourceManager.GetString("McAccidentState_1_JP", resourceCulture);
            }
        }

        internal static string McAccidentState_2_EN {
            get {
                return ResourceManager.GetString("McAccidentState_2_EN", resourceCulture);
            }
        }

        internal static string McAccidentState_2_JP {
            get {
                return ResourceManager.GetString("McAccidentState_2_JP", resourceCulture);
            }
        }

        internal static string McAccidentState_3_EN {
            get {
                return ResourceManager.GetString("McAccidentState_3_EN", resourceCulture);
            }
        }

        internal static string McAccidentState_3_JP {
            get {
                return ResourceManager.GetString("McAccidentState_3_JP", resourceCulture);
            }
        }

        internal static string McAccidentState_4_EN {
            get {
                return ResourceManager.GetString("McAccidentState_4_EN", resourceCulture);
            }
        }

        internal static string McAccidentState_4_JP {
            get {
                return ResourceManager.GetString("McAccidentState_4_JP", resourceCulture);
            }
        }

        internal static string McDocumentType_1_EN {
            get {
                return ResourceManager.GetString("McDocumentType_1_EN", resourceCulture);
            }
        }

        internal static string McDocumentType_1_JP {
            get {
                return ResourceManager.GetString("McDocumentType_1_JP", resourceCulture);
            }
        }

        internal static string McDocumentType_2_EN {
            get {
                return ResourceManager.GetString("McDocumentType_2_EN", resourceCulture);
            }
        }

        internal static string McDocumentType_2_JP {
            get {
                return ResourceManager.GetString("McDocumentType_2_JP", resourceCulture);
            }
        }

        internal static string McDocumentType_3_EN {
            get {
                return ResourceManager.GetString("McDocumentType_3_EN", resourceCulture);
            }
        }

        internal static string McDocumentType_3_JP {
            get {
                return ResourceManager.GetString("McDocumentType_3_JP", resourceCulture);
            }
        }

        internal static string McDocumentType_4_EN {
            get {
                return ResourceManager.GetString("McDocumentType_4_EN", resourceCulture);
            }
        }

        internal static string McDocumentType_4_JP {
            get {
                return ResourceManager.GetString("McDocumentType_4_JP", resourceCulture);
            }
        }

        internal static string McDocumentType_5_EN {
            get {
                return ResourceManager.GetString("McDocumentType_5_EN", resourceCulture);
            }
        }

        internal static string McDocumentType_5_JP {
            get {
                return ResourceManager.GetString("McDocumentType_5_JP", resourceCulture);
            }
        }

        internal static string McInspectionState_1_EN {
            get {
                return ResourceManager.GetString("McInspectionState_1_EN", resourceCulture);
            }
        }

        internal static string McInspectionState_1_JP {
            get {
                return ResourceManager.GetString("McInspectionState_1_JP", resourceCulture);
            }
        }

        internal static string McInspectionState_2_EN {
            get {
                return ResourceManager.GetString("McInspectionState_2_EN", resourceCulture);
            }
        }

        internal static string McInspectionState_2_JP {
            get {
                return ResourceManager.GetString("McInspectionState_2_JP", resourceCulture);
            }
        }

        internal static string McInspectionState_3_EN {
            get {
                return ResourceManager.GetString("McInspectionState_3_EN", resourceCulture);
            }
        }

        internal static string McInspectionState_3_JP {
            get {
                return ResourceManager.GetString("McInspectionState_3_JP", resourceCulture);
            }
        }

        internal static string McInspectionState_4_EN {
            get {
                return ResourceManager.GetString("McInspectionState_4_EN", resourceCulture);
            }
        }

        internal static string McInspectionState_4_JP {
            get {
                return ResourceManager.GetString("McInspectionState_4_JP", resourceCulture);
            }
        }

        internal static string McInspectionState_5_EN {
            get {
                return ResourceManager.GetString("McInspectionState_5_EN", resourceCulture);
            }
        }

        internal static string McInspectionState_5_JP {
            get {
                return ResourceManager.GetString("McInspectionState_5_JP", resourceCulture);
            }
        }

        internal static string McInspectionState_6_EN {
            get {
                return ResourceManager.GetString("McInspectionState_6_EN", resourceCulture);
            }
        }

        internal static string McInspectionState_6_JP {
            get {
                return ResourceManager.GetString("McInspectionState_6_JP", resourceCulture);
            }
        }

        internal static string McInspectionState_7_EN {
            get {
                return ResourceManager.GetString("McInspectionState_7_EN", resourceCulture);
            }
        }

        internal static string McInspectionState_7_JP {
            get {
                return ResourceManager.GetString("McInspectionState_7_JP", resourceCulture);
            }
        }

        internal static string McInspectionState_8_EN {
            get {
                return ResourceManager.GetString("McInspectionState_8_EN", resourceCulture);
            }
        }

        internal static string McInspectionState_8_JP {
            get {
                return ResourceManager.GetString("McInspectionState_8_JP", resourceCulture);
            }
        }

        internal static string McLocationCategoryType_1_EN {
            get {
                return ResourceManager.GetString("McLocationCategoryType_1_EN", resourceCulture);
            }
        }

        internal static string McLocationCategoryType_1_JP {
            get {
                return ResourceManager.GetString("McLocationCategoryType_1_JP", resourceCulture);
            }
        }

        internal static string McLocationCategoryType_2_EN {
            get {
                return ResourceManager.GetString("McLocationCategoryType_2_EN", resourceCulture);
            }
        }

        internal static string McLocationCategoryType_2_JP {
            get {
                return ResourceManager.GetString("McLocationCategoryType_2_JP", resourceCulture);
            }
        }

        internal static string McLocationCategoryType_3_EN {
            get {
                return ResourceManager.GetString("McLocationCategoryType_3_EN", resourceCulture);
            }
        }

        internal static string McLocationCategoryType_3_JP {
            get {
                return ResourceManager.GetString("McLocationCategoryType_3_JP", resourceCulture);
            }
        }

        internal static string McLocationCategoryType_4_EN {
            get {
                return ResourceManager.GetString("McLocationCategoryType_4_EN", resourceCulture);
            }
        }

        internal static string McLocationCategoryType_4_JP {
            get {
                return ResourceManager.GetString("McLocationCategoryType_4_JP", resourceCulture);
            }
        }

        internal static string McLocationCategoryType_5_EN {
            get {
                return ResourceManager.GetString("McLocationCategoryType_5_EN", resourceCulture);
            }
        }

        internal static string McLocationCategoryType_5_JP {
            get {
                return ResourceManager.GetString("McLocationCategoryType_5_JP", resourceCulture);
            }
        }

        internal static string McMaintenanceClassification_1_EN {
            get {
                return ResourceManager.GetString("McMaintenanceClassification_1_EN", resourceCulture);
            }
        }

        internal static string McMaintenanceClassification_1_JP {
            get {
                return ResourceManager.GetString("McMaintenanceClassification_1_JP", resourceCulture);
            }
        }

        internal static string McMaintenanceClassification_2_EN {
            get {
                return ResourceManager.GetString("McMaintenanceClassification_2_EN", resourceCulture);
            }
        }

        internal static string McMaintenanceClassification_2_JP {
            get {
                return ResourceManager.GetString("McMaintenanceClassification_2_JP", resourceCulture);
            }
        }

        internal static string McMaintenanceClassification_3_EN {
            get {
                return ResourceManager.GetString("McMaintenanceClassification_3_EN", resourceCulture);
            }
        }

        internal static string McMaintenanceClassification_3_JP {
            get {
                return ResourceManager.GetString("McMaintenanceClassification_3_JP", resourceCulture);
            }
        }

        internal static string McMaintenanceClassification_4_EN {
            get {
                return ResourceManager.GetString("McMaintenanceClassification_4_EN", resourceCulture);
            }
        }

        internal static string McMaintenanceClassification_4_JP {
            get {
                return ResourceManager.GetString("McMaintenanceClassification_4_JP", resourceCulture);
            }
        }

        internal static string McMaintenanceClassification_5_EN {
            get {
                return ResourceManager.GetString("McMaintenanceClassification_5_EN", resourceCulture);
            }
        }

        internal static string McMaintenanceClassification_5_JP {
            get {
                return ResourceManager.GetString("McMaintenanceClassification_5_JP", resourceCulture);
            }
        }

        internal static string McMaintenanceClassification_6_EN {
            get {
                return ResourceManager.GetString("McMaintenanceClassification_6_EN", resourceCulture);
            }
        }

        internal static string McMaintenanceClassification_6_JP {
            get {
                return ResourceManager.GetString("McMaintenanceClassification_6_JP", resourceCulture);
            }
        }

        internal static string McMaintenanceDocumentType_1_EN {
            get {
                return ResourceManager.GetString("McMaintenanceDocumentType_1_EN", resourceCulture);
            }
        }

        internal static string McMaintenanceDocumentType_1_JP {
            get {
                return ResourceManager.GetString("McMaintenanceDocumentType_1_JP", resourceCulture);
            }
        }

        internal static string McMaintenanceDocumentType_2_EN {
            get {
                return ResourceManager.GetString("McMaintenanceDocumentType_2_EN", resourceCulture);
            }
        }

        internal static string McMaintenanceDocumentType_2_JP {
            get {
                return ResourceManager.GetString("McMaintenanceDocumentType_2_JP", resourceCulture);
            }
        }

        internal static string McMaintenanceDocumentType_3_EN {
            get {
                return ResourceManager.GetString("McMaintenanceDocumentType_3_EN", resourceCulture);
            }
        }

        internal static string McMaintenanceDocumentType_3_JP {
            get {
                return ResourceManager.GetString("McMaintenanceDocumentType_3_JP", resourceCulture);
            }
        }

        internal static string McMaintenanceDocumentType_4_EN {
            get {
                return ResourceManager.GetString("McMaintenanceDocumentType_4_EN", resourceCulture);
            }
        }

        internal static string McMaintenanceDocumentType_4_JP {
            get {
                return ResourceManager.GetString("McMaintenanceDocumentType_4_JP", resourceCulture);
            }
        }

        internal static string McMaintenanceItem_1_EN {
            get {
                return ResourceManager.GetString("McMaintenanceItem_1_EN", resourceCulture);
            }
        }

        internal static string McMaintenanceItem_1_JP {
            get {
                return ResourceManager.GetString("McMaintenanceItem_1_JP", resourceCulture);
            }
        }

        internal static string McMaintenanceItem_10_EN {
            get {
                return ResourceManager.GetString("McMaintenanceItem_10_EN", resourceCulture);
            }
        }

        internal static string McMaintenanceItem_10_JP {
            get {
                return ResourceManager.GetString("McMaintenanceItem_10_JP", resourceCulture);
            }
        }

        internal static string McMaintenanceItem_11_EN {
            get {
                return ResourceManager.GetString("McMaintenanceItem_11_EN", resourceCulture);
            }
        }

        internal static string McMaintenanceItem_11_JP {
            get {
                return ResourceManager.GetString("McMaintenanceItem_11_JP", resourceCulture);
            }
        }

        internal static string McMaintenanceItem_12_EN {
            get {
                return ResourceManager.GetString("McMaintenanceItem_12_EN", resourceCulture);
            }
        }

        internal static string McMaintenanceItem_12_JP {
            get {
                return ResourceManager.GetString("McMaintenanceItem_12_JP", resourceCulture);
            }
        }

        internal static string McMaintenanceItem_13_EN {
            get {
                return ResourceManager.GetString("McMaintenanceItem_13_EN", resourceCulture);
            }
        }

        internal static string McMaintenanceItem_13_JP {
            get {
                return ResourceManager.GetString("McMaintenanceItem_13_JP", resourceCulture);
            }
        }

        internal static string McMaintenanceItem_14_EN {
            get {
                return ResourceManager.GetString("McMaintenanceItem_14_EN", resourceCulture);
            }
        }

        internal static string McMaintenanceItem_14_JP {
            get {
                return ResourceManager.GetString("McMaintenanceItem_14_JP", resourceCulture);
            }
        }

        internal static string McMaintenanceItem_15_EN {
            get {
                return ResourceManager.GetString("McMaintenanceItem_15_EN", resourceCulture);
            }
        }

        internal static string McMaintenanceItem_15_JP {
            get {
                return ResourceManager.GetString("McMaintenanceItem_15_JP", resourceCulture);
            }
        }

        internal static string McMaintenanceItem_16_EN {
            get {
                return ResourceManager.GetString("McMaintenanceItem_16_EN", resourceCulture);
            }
        }

        internal static string McMaintenanceItem_16_JP {
            get {
                return ResourceManager.GetString("McMaintenanceItem_16_JP", resourceCulture);
            }
        }

        internal static string McMaintenanceItem_17_EN {
            get {
                return ResourceManager.GetString("McMaintenanceItem_17_EN", resourceCulture);
            }
        }

        internal static string McMaintenanceItem_17_JP {
            get {
                return ResourceManager.GetString("McMaintenanceItem_17_JP", resourceCulture);
            }
        }

        internal static string McMaintenanceItem_18_EN {
            get {
                return ResourceManager.GetString("McMaintenanceItem_18_EN", resourceCulture);
            }
        }

        internal static string McMaintenanceItem_18_JP {
            get {
                return ResourceManager.GetString("McMaintenanceItem_18_JP", resourceCulture);
            }
        }

        internal static string McMaintenanceItem_19_EN {
            get {
                return ResourceManager.GetString("McMaintenanceItem_19_EN", resourceCulture);
            }
        }

        internal static string McMaintenanceItem_19_JP {
            get {
                return ResourceManager.GetString("McMaintenanceItem_19_JP", resourceCulture);
            }
        }

        internal static string McMaintenanceItem_2_EN {
            get {
                return ResourceManager.GetString("McMaintenanceItem_2_EN", resourceCulture);
            }
        }

        internal static string McMaintenanceItem_2_JP {
            get {
                return ResourceManager.GetString("McMaintenanceItem_2_JP", resourceCulture);
            }
        }

        internal static string McMaintenanceItem_3_EN {
            get {
                return ResourceManager.GetString("McMaintenanceItem_3_EN", resourceCulture);
            }
        }

        internal static string McMaintenanceItem_3_JP {
            get {
                return ResourceManager.GetString("McMaintenanceItem_3_JP", resourceCulture);
            }
        }

        internal static string McMaintenanceItem_4_EN {
            get {
                return ResourceManager.GetString("McMaintenanceItem_4_EN", resourceCulture);
            }
        }

        internal static string McMaintenanceItem_4_JP {
            get {
                return ResourceManager.GetString("McMaintenanceItem_4_JP", resourceCulture);
            }
        }

        internal static string McMaintenanceItem_5_EN {
            get {
                return ResourceManager.GetString("McMaintenanceItem_5_EN", resourceCulture);
            }
        }

        internal static string McMaintenanceItem_5_JP {
            get {
                return ResourceManager.GetString("McMaintenanceItem_5_JP", resourceCulture);
            }
        }
    }
}
