namespace EvlaTix.KMV.Resources {
    internal partial class CommonResString {
        
        internal static string McOperationViewForm_16_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_16_JP", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_17_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_17_EN", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_17_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_17_JP", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_18_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_18_EN", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_18_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_18_JP", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_19_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_19_EN", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_19_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_19_JP", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_2_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_2_EN", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_2_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_2_JP", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_20_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_20_EN", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_20_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_20_JP", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_21_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_21_EN", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_21_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_21_JP", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_22_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_22_EN", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_22_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_22_JP", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_23_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_23_EN", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_23_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_23_JP", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_24_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_24_EN", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_24_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_24_JP", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_25_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_25_EN", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_25_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_25_JP", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_26_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_26_EN", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_26_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_26_JP", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_27_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_27_EN", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_27_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_27_JP", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_28_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_28_EN", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_28_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_28_JP", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_29_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_29_EN", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_29_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_29_JP", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_3_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_3_EN", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_3_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_3_JP", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_30_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_30_EN", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_30_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_30_JP", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_31_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_31_EN", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_31_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_31_JP", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_32_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_32_EN", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_32_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_32_JP", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_4_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_4_EN", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_4_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_4_JP", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_5_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_5_EN", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_5_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_5_JP", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_6_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_6_EN", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_6_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_6_JP", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_7_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_7_EN", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_7_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_7_JP", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_8_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_8_EN", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_8_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_8_JP", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_9_EN {
            get {
                return ResourceManager.GetString("McOperationViewForm_9_EN", resourceCulture);
            }
        }
        

        internal static string McOperationViewForm_9_JP {
            get {
                return ResourceManager.GetString("McOperationViewForm_9_JP", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_1_EN {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_1_EN", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_1_JP {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_1_JP", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_10_EN {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_10_EN", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_10_JP {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_10_JP", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_11_EN {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_11_EN", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_11_JP {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_11_JP", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_12_EN {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_12_EN", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_12_JP {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_12_JP", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_13_EN {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_13_EN", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_13_JP {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_13_JP", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_14_EN {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_14_EN", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_14_JP {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_14_JP", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_15_EN {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_15_EN", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_15_JP {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_15_JP", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_16_EN {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_16_EN", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_16_JP {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_16_JP", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_17_EN {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_17_EN", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_17_JP {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_17_JP", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_18_EN {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_18_EN", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_18_JP {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_18_JP", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_19_EN {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_19_EN", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_19_JP {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_19_JP", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_2_EN {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_2_EN", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_2_JP {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_2_JP", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_20_EN {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_20_EN", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_20_JP {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_20_JP", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_21_EN {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_21_EN", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_21_JP {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_21_JP", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_22_EN {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_22_EN", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_22_JP {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_22_JP", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_3_EN {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_3_EN", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_3_JP {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_3_JP", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_4_EN {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_4_EN", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_4_JP {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_4_JP", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_5_EN {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_5_EN", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_5_JP {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_5_JP", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_6_EN {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_6_EN", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_6_JP {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_6_JP", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_7_EN {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_7_EN", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_7_JP {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_7_JP", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_8_EN {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_8_EN", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_8_JP {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_8_JP", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_9_EN {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_9_EN", resourceCulture);
            }
        }
        

        internal static string McPositionEditConfigCtrl_9_JP {
            get {
                return ResourceManager.GetString("McPositionEditConfigCtrl_9_JP", resourceCulture);
            }
        }
        

        internal static string McPositionEditForm_1_EN {
            get {
                return ResourceManager.GetString("McPositionEditForm_1_EN", resourceCulture);
            }
        }
        

        internal static string McPositionEditForm_1_JP {
            get {
                return ResourceManager.GetString("McPositionEditForm_1_JP", resourceCulture);
            }
        }
        

        internal static string McPositionEditForm_2_EN {
            get {
                return ResourceManager.GetString("McPositionEditForm_2_EN", resourceCulture);
            }
        }
        

        internal static string McPositionEditForm_2_JP {
            get {
                return ResourceManager.GetString("McPositionEditForm_2_JP", resourceCulture);
            }
        }
        

        internal static string McPositionEditForm_3_EN {
            get {
                return ResourceManager.GetString("McPositionEditForm_3_EN", resourceCulture);
            }
        }
        

        internal static string McPositionEditForm_3_JP {
            get {
                return ResourceManager.GetString("McPositionEditForm_3_JP", resourceCulture);
            }
        }
        

        internal static string McPositionEditForm_4_EN {
            get {
                return ResourceManager.GetString("McPositionEditForm_4_EN", resourceCulture);
            }
        }
        

        internal static string McPositionEditForm_4_JP {
            get {
                return ResourceManager.GetString("McPositionEditForm_4_JP", resourceCulture);
            }
        }
        

        internal static string McState_1_EN {
            get {
                return ResourceManager.GetString("McState_1_EN", resourceCulture);
            }
        }
        

        internal static string McState_1_JP {
            get {
                return ResourceManager.GetString("McState_1_JP", resourceCulture);
            }
        }
        

        internal static string McState_10_EN {
            get {
                return ResourceManager.GetString("McState_10_EN", resourceCulture);
            }
        }
        

        internal static string McState_10_JP {
            get {
                return ResourceManager.GetString("McState_10_JP", resourceCulture);
            }
        }
        

        internal static string McState_11_EN {
            get {
                return ResourceManager.GetString("McState_11_EN", resourceCulture);
            }
        }
        

        internal static string McState_11_JP {
            get {
                return ResourceManager.GetString("McState_11_JP", resourceCulture);
            }
        }
        

        internal static string McState_2_EN {
            get {
                return ResourceManager.GetString("McState_2_EN", resourceCulture);
            }
        }
        

        internal static string McState_2_JP {
            get {
                return ResourceManager.GetString("McState_2_JP", resourceCulture);
            }
        }
        

        internal static string McState_3_EN {
            get {
                return ResourceManager.GetString("McState_3_EN", resourceCulture);
            }
        }
        

        internal static string McState_3_JP {
            get {
                return ResourceManager.GetString("McState_3_JP", resourceCulture);
            }
        }
        

        internal static string McState_4_EN {
            get {
                return ResourceManager.GetString("McState_4_EN", resourceCulture);
            }
        }
        

        internal static string McState_4_JP {
            get {
                return ResourceManager.GetString("McState_4_JP", resourceCulture);
            }
        }
        

        internal static string McState_5_EN {
            get {
                return ResourceManager.GetString("McState_5_EN", resourceCulture);
            }
        }
        

        internal static string McState_5_JP {
            get {
                return ResourceManager.GetString("McState_5_JP", resourceCulture);
            }
        }
        

        internal static string McState_6_EN {
            get {
                return ResourceManager.GetString("McState_6_EN", resourceCulture);
            }
        }
        

        internal static string McState_6_JP {
            get {
                return ResourceManager.GetString("McState_6_JP", resourceCulture);
            }
        }
        

        internal static string McState_7_EN {
            get {
                return ResourceManager.GetString("McState_7_EN", resourceCulture);
            }
        }
        

        internal static string McState_7_JP {
            get {
                return ResourceManager.GetString("McState_7_JP", resourceCulture);
            }
        }
        

        internal static string McState_8_EN {
            get {
                return ResourceManager.GetString("McState_8_EN", resourceCulture);
            }
        }
        

        internal static string McState_8_JP {
            get {
                return ResourceManager.GetString("McState_8_JP", resourceCulture);
            }
        }
        

        internal static string McState_9_EN {
            get {
                return ResourceManager.GetString("McState_9_EN", resourceCulture);
            }
        }
        

        internal static string McState_9_JP {
            get {
                return ResourceManager.GetString("McState_9_JP", resourceCulture);
            }
        }
        

        internal static string McStateSortType_1_EN {
            get {
                return ResourceManager.GetString("McStateSortType_1_EN", resourceCulture);
            }
        }
        

        internal static string McStateSortType_1_JP {
            get {
                return ResourceManager.GetString("McStateSortType_1_JP", resourceCulture);
            }
        }
        

        internal static string McStateSortType_10_EN {
            get {
                return ResourceManager.GetString("McStateSortType_10_EN", resourceCulture);
            }
        }
        

        internal static string McStateSortType_10_JP {
            get {
                return ResourceManager.GetString("McStateSortType_10_JP", resourceCulture);
            }
        }
        

        internal static string McStateSortType_11_EN {
            get {
                return ResourceManager.GetString("McStateSortType_11_EN", resourceCulture);
            }
        }
        

        internal static string McStateSortType_11_JP {
            get {
                return ResourceManager.GetString("McStateSortType_11_JP", resourceCulture);
            }
        }
        

        internal static string McStateSortType_12_EN {
            get {
                return ResourceManager.GetString("McStateSortType_12_EN", resourceCulture);
            }
        }
        

        internal static string McStateSortType_12_JP {
            get {
                return ResourceManager.GetString("McStateSortType_12_JP", resourceCulture);
            }
        }
        

        internal static string McStateSortType_13_EN {
            get {
                return ResourceManager.GetString("McStateSortType_13_EN", resourceCulture);
            }
        }
        

        internal static string McStateSortType_13_JP {
            get {
                return ResourceManager.GetString("McStateSortType_13_JP", resourceCulture);
            }
        }
        

        internal static string McStateSortType_2_EN {
            get {
                return ResourceManager.GetString("McStateSortType_2_EN", resourceCulture);
            }
        }
        

        internal static string McStateSortType_2_JP {
            get {
                return ResourceManager.GetString("McStateSortType_2_JP", resourceCulture);
            }
        }
        

        internal static string McStateSortType_3_EN {
            get {
                return ResourceManager.GetString("McStateSortType_3_EN", resourceCulture);
            }
        }
        

        internal static string McStateSortType_3_JP {
            get {
                return ResourceManager.GetString("McStateSortType_3_JP", resourceCulture);
            }
        }
        

        internal static string McStateSortType_4_EN {
            get {
                return ResourceManager.GetString("McStateSortType_4_EN", resourceCulture);
            }
        }
        

        internal static string McStateSortType_4_JP {
            get {
                return ResourceManager.GetString("McStateSortType_4_JP", resourceCulture);
            }
        }
        

        internal static string McStateSortType_5_EN {
            get {
                return ResourceManager.GetString("McStateSortType_5_EN", resourceCulture);
            }
        }
        

        internal static string McStateSortType_5_JP {
            get {
                return ResourceManager.GetString("McStateSortType_5_JP", resourceCulture);
            }
        }
        

        internal static string McStateSortType_6_EN {
            get {
                return ResourceManager.GetString("McStateSortType_6_EN", resourceCulture);
            }
        }
        

        internal static string McStateSortType_6_JP {
            get {
                return ResourceManager.GetString("McStateSortType_6_JP", resourceCulture);
            }
        }
        

        internal static string McStateSortType_7_EN {
            get {
                return ResourceManager.GetString("McStateSortType_7_EN", resourceCulture);
            }
        }
        

        internal static string McStateSortType_7_JP {
            get {
                return ResourceManager.GetString("McStateSortType_7_JP", resourceCulture);
            }
        }
        

        internal static string McStateSortType_8_EN {
            get {
                return ResourceManager.GetString("McStateSortType_8_EN", resourceCulture);
            }
        }
        

        internal static string McStateSortType_8_JP {
            get {
                return ResourceManager.GetString("McStateSortType_8_JP", resourceCulture);
            }
        }
        

        internal static string McStateSortType_9_EN {
            get {
                return ResourceManager.GetString("McStateSortType_9_EN", resourceCulture);
            }
        }
        

        internal static string McStateSortType_9_JP {
            get {
                return ResourceManager.GetString("McStateSortType_9_JP", resourceCulture);
            }
        }
        

        internal static string McView_1_EN {
            get {
                return ResourceManager.GetString("McView_1_EN", resourceCulture);
            }
        }
        

        internal static string McView_1_JP {
            get {
                return ResourceManager.GetString("McView_1_JP", resourceCulture);
            }
        }
        

        internal static string McView_2_EN {
            get {
                return ResourceManager.GetString("McView_2_EN", resourceCulture);
            }
        }
        

        internal static string McView_2_JP {
            get {
                return ResourceManager.GetString("McView_2_JP", resourceCulture);
            }
        }
        

        internal static string McView_3_EN {
            get {
                return ResourceManager.GetString("McView_3_EN", resourceCulture);
            }
        }
        

        internal static string McView_3_JP {
            get {
                return ResourceManager.GetString("McView_3_JP", resourceCulture);
            }
        }
        

        internal static string McView_4_EN {
            get {
                return ResourceManager.GetString("McView_4_EN", resourceCulture);
            }
        }
        

        internal static string McView_4_JP {
            get {
                return ResourceManager.GetString("McView_4_JP", resourceCulture);
            }
        }
        

        internal static string McView_5_EN {
            get {
                return ResourceManager.GetString("McView_5_EN", resourceCulture);
            }
        }
        

        internal static string McView_5_JP {
            get {
                return ResourceManager.GetString("McView_5_JP", resourceCulture);
            }
        }
        

        internal static string McView_6_EN {
            get {
                return ResourceManager.GetString("McView_6_EN", resourceCulture);
            }
        }
        

        internal static string McView_6_JP {
            get {
                return ResourceManager.GetString("McView_6_JP", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_1_EN {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_1_EN", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_1_JP {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_1_JP", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_10_EN {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_10_EN", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_10_JP {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_10_JP", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_11_EN {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_11_EN", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_11_JP {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_11_JP", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_12_EN {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_12_EN", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_12_JP {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_12_JP", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_13_EN {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_13_EN", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_13_JP {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_13_JP", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_14_EN {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_14_EN", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_14_JP {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_14_JP", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_15_EN {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_15_EN", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_15_JP {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_15_JP", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_16_EN {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_16_EN", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_16_JP {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_16_JP", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_17_EN {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_17_EN", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_17_JP {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_17_JP", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_18_EN {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_18_EN", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_18_JP {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_18_JP", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_19_EN {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_19_EN", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_19_JP {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_19_JP", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_2_EN {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_2_EN", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_2_JP {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_2_JP", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_20_EN {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_20_EN", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_20_JP {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_20_JP", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_21_EN {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_21_EN", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_21_JP {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_21_JP", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_22_EN {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_22_EN", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_22_JP {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_22_JP", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_23_EN {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_23_EN", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_23_JP {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_23_JP", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_24_EN {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_24_EN", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_24_JP {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_24_JP", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_25_EN {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_25_EN", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_25_JP {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_25_JP", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_26_EN {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_26_EN", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_26_JP {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_26_JP", resourceCulture);
            }
        }
        

        internal static string MeasStartEndColumns_27_EN {
            get {
                return ResourceManager.GetString("MeasStartEndColumns_27_EN", resourceCulture);
            }
        }
    }
}
