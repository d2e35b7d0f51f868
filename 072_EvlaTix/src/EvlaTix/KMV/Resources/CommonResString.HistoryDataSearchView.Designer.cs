namespace EvlaTix.KMV.Resources {
    internal partial class CommonResString {
        
        internal static string HistoryDataSearchView_240_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_240_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_241_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_241_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_241_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_241_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_242_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_242_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_242_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_242_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_243_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_243_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_243_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_243_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_244_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_244_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_244_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_244_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_245_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_245_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_245_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_245_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_246_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_246_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_246_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_246_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_247_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_247_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_247_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_247_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_248_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_248_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_248_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_248_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_249_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_249_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_249_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_249_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_25_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_25_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_25_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_25_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_250_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_250_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_250_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_250_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_251_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_251_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_251_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_251_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_252_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_252_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_252_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_252_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_253_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_253_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_253_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_253_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_254_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_254_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_254_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_254_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_255_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_255_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_255_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_255_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_256_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_256_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_256_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_256_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_257_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_257_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_257_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_257_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_258_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_258_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_258_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_258_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_259_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_259_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_259_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_259_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_26_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_26_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_26_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_26_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_260_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_260_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_260_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_260_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_261_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_261_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_261_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_261_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_262_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_262_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_262_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_262_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_263_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_263_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_263_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_263_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_264_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_264_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_264_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_264_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_265_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_265_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_265_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_265_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_266_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_266_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_266_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_266_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_267_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_267_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_267_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_267_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_268_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_268_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_268_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_268_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_269_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_269_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_269_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_269_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_27_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_27_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_27_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_27_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_270_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_270_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_270_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_270_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_271_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_271_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_271_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_271_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_272_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_272_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_272_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_272_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_273_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_273_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_273_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_273_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_274_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_274_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_274_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_274_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_275_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_275_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_275_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_275_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_276_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_276_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_276_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_276_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_28_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_28_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_28_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_28_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_29_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_29_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_29_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_29_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_3_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_3_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_3_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_3_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_30_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_30_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_30_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_30_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_31_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_31_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_31_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_31_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_32_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_32_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_32_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_32_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_33_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_33_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_33_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_33_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_34_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_34_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_34_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_34_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_35_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_35_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_35_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_35_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_36_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_36_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_36_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_36_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_37_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_37_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_37_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_37_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_38_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_38_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_38_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_38_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_39_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_39_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_39_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_39_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_4_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_4_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_4_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_4_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_40_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_40_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_40_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_40_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_41_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_41_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_41_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_41_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_42_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_42_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_42_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_42_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_43_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_43_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_43_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_43_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_44_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_44_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_44_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_44_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_45_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_45_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_45_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_45_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_46_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_46_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_46_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_46_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_47_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_47_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_47_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_47_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_48_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_48_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_48_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_48_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_49_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_49_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_49_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_49_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_5_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_5_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_5_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_5_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_50_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_50_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_50_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_50_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_51_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_51_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_51_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_51_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_52_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_52_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_52_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_52_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_53_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_53_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_53_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_53_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_54_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_54_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_54_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_54_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_55_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_55_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_55_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_55_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_56_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_56_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_56_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_56_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_57_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_57_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_57_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_57_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_58_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_58_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_58_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_58_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_59_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_59_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_59_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_59_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_6_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_6_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_6_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_6_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_60_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_60_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_60_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_60_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_61_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_61_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_61_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_61_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_62_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_62_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_62_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_62_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_63_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_63_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_63_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_63_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_64_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_64_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_64_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_64_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_65_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_65_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_65_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_65_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_66_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_66_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_66_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_66_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_67_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_67_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_67_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_67_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_68_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_68_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_68_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_68_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_69_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_69_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_69_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_69_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_7_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_7_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_7_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_7_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_70_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_70_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_70_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_70_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_71_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_71_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_71_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_71_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_72_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_72_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_72_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_72_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_73_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_73_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_73_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_73_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_74_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_74_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_74_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_74_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_75_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_75_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_75_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_75_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_76_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_76_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_76_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_76_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_77_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_77_EN", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_77_JP {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_77_JP", resourceCulture);
            }
        }
        
        internal static string HistoryDataSearchView_78_EN {
            get {
                return ResourceManager.GetString("HistoryDataSearchView_78_EN", resourceCulture);
            }
        }
    }
}
