namespace EvlaTix.AbnormalDetectionAiPlugin.Resources {
    internal partial class CommonResString {
        
        internal static string MultiAutoLearningSelectForm_9_EN {
            get {
                return ResourceManager.GetString("MultiAutoLearningSelectForm_9_EN", resourceCulture);
            }
        }
        
        internal static string MultiAutoLearningSelectForm_9_JP {
            get {
                return ResourceManager.GetString("MultiAutoLearningSelectForm_9_JP", resourceCulture);
            }
        }
        
        internal static string MultiAutoLearningSeq_1_EN {
            get {
                return ResourceManager.GetString("MultiAutoLearningSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string MultiAutoLearningSeq_1_JP {
            get {
                return ResourceManager.GetString("MultiAutoLearningSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string MultiAutoLearningSeq_2_EN {
            get {
                return ResourceManager.GetString("MultiAutoLearningSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string MultiAutoLearningSeq_2_JP {
            get {
                return ResourceManager.GetString("MultiAutoLearningSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string MultiAutoLearningSeq_3_EN {
            get {
                return ResourceManager.GetString("MultiAutoLearningSeq_3_EN", resourceCulture);
            }
        }
        
        internal static string MultiAutoLearningSeq_3_JP {
            get {
                return ResourceManager.GetString("MultiAutoLearningSeq_3_JP", resourceCulture);
            }
        }
        
        internal static string MultiAutoLearningSeq_4_EN {
            get {
                return ResourceManager.GetString("MultiAutoLearningSeq_4_EN", resourceCulture);
            }
        }
        
        internal static string MultiAutoLearningSeq_4_JP {
            get {
                return ResourceManager.GetString("MultiAutoLearningSeq_4_JP", resourceCulture);
            }
        }
        
        internal static string MultiAutoLearningSeq_5_EN {
            get {
                return ResourceManager.GetString("MultiAutoLearningSeq_5_EN", resourceCulture);
            }
        }
        
        internal static string MultiAutoLearningSeq_5_JP {
            get {
                return ResourceManager.GetString("MultiAutoLearningSeq_5_JP", resourceCulture);
            }
        }
        
        internal static string MultiAutoLearningSeq_6_EN {
            get {
                return ResourceManager.GetString("MultiAutoLearningSeq_6_EN", resourceCulture);
            }
        }
        
        internal static string MultiAutoLearningSeq_6_JP {
            get {
                return ResourceManager.GetString("MultiAutoLearningSeq_6_JP", resourceCulture);
            }
        }
        
        internal static string MultiAutoLearningSeq_7_EN {
            get {
                return ResourceManager.GetString("MultiAutoLearningSeq_7_EN", resourceCulture);
            }
        }
        
        internal static string MultiAutoLearningSeq_7_JP {
            get {
                return ResourceManager.GetString("MultiAutoLearningSeq_7_JP", resourceCulture);
            }
        }
        
        internal static string MultiAutoLearningSeq_8_EN {
            get {
                return ResourceManager.GetString("MultiAutoLearningSeq_8_EN", resourceCulture);
            }
        }
        
        internal static string MultiAutoLearningSeq_8_JP {
            get {
                return ResourceManager.GetString("MultiAutoLearningSeq_8_JP", resourceCulture);
            }
        }
        
        internal static string MultiAutoPage_1_EN {
            get {
                return ResourceManager.GetString("MultiAutoPage_1_EN", resourceCulture);
            }
        }
        
        internal static string MultiAutoPage_1_JP {
            get {
                return ResourceManager.GetString("MultiAutoPage_1_JP", resourceCulture);
            }
        }
        
        internal static string MultiAutoPage_10_EN {
            get {
                return ResourceManager.GetString("MultiAutoPage_10_EN", resourceCulture);
            }
        }
        
        internal static string MultiAutoPage_10_JP {
            get {
                return ResourceManager.GetString("MultiAutoPage_10_JP", resourceCulture);
            }
        }
        
        internal static string MultiAutoPage_11_EN {
            get {
                return ResourceManager.GetString("MultiAutoPage_11_EN", resourceCulture);
            }
        }
        
        internal static string MultiAutoPage_11_JP {
            get {
                return ResourceManager.GetString("MultiAutoPage_11_JP", resourceCulture);
            }
        }
        
        internal static string MultiAutoPage_12_EN {
            get {
                return ResourceManager.GetString("MultiAutoPage_12_EN", resourceCulture);
            }
        }
        
        internal static string MultiAutoPage_12_JP {
            get {
                return ResourceManager.GetString("MultiAutoPage_12_JP", resourceCulture);
            }
        }
        
        internal static string MultiAutoPage_13_EN {
            get {
                return ResourceManager.GetString("MultiAutoPage_13_EN", resourceCulture);
            }
        }
        
        internal static string MultiAutoPage_13_JP {
            get {
                return ResourceManager.GetString("MultiAutoPage_13_JP", resourceCulture);
            }
        }
        
        internal static string MultiAutoPage_2_EN {
            get {
                return ResourceManager.GetString("MultiAutoPage_2_EN", resourceCulture);
            }
        }
        
        internal static string MultiAutoPage_2_JP {
            get {
                return ResourceManager.GetString("MultiAutoPage_2_JP", resourceCulture);
            }
        }
        
        internal static string MultiAutoPage_3_EN {
            get {
                return ResourceManager.GetString("MultiAutoPage_3_EN", resourceCulture);
            }
        }
        
        internal static string MultiAutoPage_3_JP {
            get {
                return ResourceManager.GetString("MultiAutoPage_3_JP", resourceCulture);
            }
        }
        
        internal static string MultiAutoPage_4_EN {
            get {
                return ResourceManager.GetString("MultiAutoPage_4_EN", resourceCulture);
            }
        }
        
        internal static string MultiAutoPage_4_JP {
            get {
                return ResourceManager.GetString("MultiAutoPage_4_JP", resourceCulture);
            }
        }
        
        internal static string MultiAutoPage_5_EN {
            get {
                return ResourceManager.GetString("MultiAutoPage_5_EN", resourceCulture);
            }
        }
        
        internal static string MultiAutoPage_5_JP {
            get {
                return ResourceManager.GetString("MultiAutoPage_5_JP", resourceCulture);
            }
        }
        
        internal static string MultiAutoPage_6_EN {
            get {
                return ResourceManager.GetString("MultiAutoPage_6_EN", resourceCulture);
            }
        }
        
        internal static string MultiAutoPage_6_JP {
            get {
                return ResourceManager.GetString("MultiAutoPage_6_JP", resourceCulture);
            }
        }
        
        internal static string MultiAutoPage_7_EN {
            get {
                return ResourceManager.GetString("MultiAutoPage_7_EN", resourceCulture);
            }
        }
        
        internal static string MultiAutoPage_7_JP {
            get {
                return ResourceManager.GetString("MultiAutoPage_7_JP", resourceCulture);
            }
        }
        
        internal static string MultiAutoPage_8_EN {
            get {
                return ResourceManager.GetString("MultiAutoPage_8_EN", resourceCulture);
            }
        }
        
        internal static string MultiAutoPage_8_JP {
            get {
                return ResourceManager.GetString("MultiAutoPage_8_JP", resourceCulture);
            }
        }
        
        internal static string MultiAutoPage_9_EN {
            get {
                return ResourceManager.GetString("MultiAutoPage_9_EN", resourceCulture);
            }
        }
        
        internal static string MultiAutoPage_9_JP {
            get {
                return ResourceManager.GetString("MultiAutoPage_9_JP", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_1_EN {
            get {
                return ResourceManager.GetString("NormalizationParamPage_1_EN", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_1_JP {
            get {
                return ResourceManager.GetString("NormalizationParamPage_1_JP", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_10_EN {
            get {
                return ResourceManager.GetString("NormalizationParamPage_10_EN", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_10_JP {
            get {
                return ResourceManager.GetString("NormalizationParamPage_10_JP", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_11_EN {
            get {
                return ResourceManager.GetString("NormalizationParamPage_11_EN", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_11_JP {
            get {
                return ResourceManager.GetString("NormalizationParamPage_11_JP", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_12_EN {
            get {
                return ResourceManager.GetString("NormalizationParamPage_12_EN", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_12_JP {
            get {
                return ResourceManager.GetString("NormalizationParamPage_12_JP", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_13_EN {
            get {
                return ResourceManager.GetString("NormalizationParamPage_13_EN", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_13_JP {
            get {
                return ResourceManager.GetString("NormalizationParamPage_13_JP", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_14_EN {
            get {
                return ResourceManager.GetString("NormalizationParamPage_14_EN", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_14_JP {
            get {
                return ResourceManager.GetString("NormalizationParamPage_14_JP", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_15_EN {
            get {
                return ResourceManager.GetString("NormalizationParamPage_15_EN", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_15_JP {
            get {
                return ResourceManager.GetString("NormalizationParamPage_15_JP", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_16_EN {
            get {
                return ResourceManager.GetString("NormalizationParamPage_16_EN", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_16_JP {
            get {
                return ResourceManager.GetString("NormalizationParamPage_16_JP", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_17_EN {
            get {
                return ResourceManager.GetString("NormalizationParamPage_17_EN", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_17_JP {
            get {
                return ResourceManager.GetString("NormalizationParamPage_17_JP", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_18_EN {
            get {
                return ResourceManager.GetString("NormalizationParamPage_18_EN", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_18_JP {
            get {
                return ResourceManager.GetString("NormalizationParamPage_18_JP", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_19_EN {
            get {
                return ResourceManager.GetString("NormalizationParamPage_19_EN", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_19_JP {
            get {
                return ResourceManager.GetString("NormalizationParamPage_19_JP", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_2_EN {
            get {
                return ResourceManager.GetString("NormalizationParamPage_2_EN", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_2_JP {
            get {
                return ResourceManager.GetString("NormalizationParamPage_2_JP", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_20_EN {
            get {
                return ResourceManager.GetString("NormalizationParamPage_20_EN", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_20_JP {
            get {
                return ResourceManager.GetString("NormalizationParamPage_20_JP", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_21_EN {
            get {
                return ResourceManager.GetString("NormalizationParamPage_21_EN", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_21_JP {
            get {
                return ResourceManager.GetString("NormalizationParamPage_21_JP", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_3_EN {
            get {
                return ResourceManager.GetString("NormalizationParamPage_3_EN", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_3_JP {
            get {
                return ResourceManager.GetString("NormalizationParamPage_3_JP", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_4_EN {
            get {
                return ResourceManager.GetString("NormalizationParamPage_4_EN", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_4_JP {
            get {
                return ResourceManager.GetString("NormalizationParamPage_4_JP", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_5_EN {
            get {
                return ResourceManager.GetString("NormalizationParamPage_5_EN", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_5_JP {
            get {
                return ResourceManager.GetString("NormalizationParamPage_5_JP", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_6_EN {
            get {
                return ResourceManager.GetString("NormalizationParamPage_6_EN", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_6_JP {
            get {
                return ResourceManager.GetString("NormalizationParamPage_6_JP", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_7_EN {
            get {
                return ResourceManager.GetString("NormalizationParamPage_7_EN", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_7_JP {
            get {
                return ResourceManager.GetString("NormalizationParamPage_7_JP", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_8_EN {
            get {
                return ResourceManager.GetString("NormalizationParamPage_8_EN", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_8_JP {
            get {
                return ResourceManager.GetString("NormalizationParamPage_8_JP", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_9_EN {
            get {
                return ResourceManager.GetString("NormalizationParamPage_9_EN", resourceCulture);
            }
        }
        
        internal static string NormalizationParamPage_9_JP {
            get {
                return ResourceManager.GetString("NormalizationParamPage_9_JP", resourceCulture);
            }
        }
        
        internal static string OkAndSimulatedThresholdCalcConfigForm_1_EN {
            get {
                return ResourceManager.GetString("OkAndSimulatedThresholdCalcConfigForm_1_EN", resourceCulture);
            }
        }
        
        internal static string OkAndSimulatedThresholdCalcConfigForm_1_JP {
            get {
                return ResourceManager.GetString("OkAndSimulatedThresholdCalcConfigForm_1_JP", resourceCulture);
            }
        }
        
        internal static string OkAndSimulatedThresholdCalcConfigForm_2_EN {
            get {
                return ResourceManager.GetString("OkAndSimulatedThresholdCalcConfigForm_2_EN", resourceCulture);
            }
        }
        
        internal static string OkAndSimulatedThresholdCalcConfigForm_2_JP {
            get {
                return ResourceManager.GetString("OkAndSimulatedThresholdCalcConfigForm_2_JP", resourceCulture);
            }
        }
        
        internal static string OkAndSimulatedThresholdCalcItemConfigEditor_1_EN {
            get {
                return ResourceManager.GetString("OkAndSimulatedThresholdCalcItemConfigEditor_1_EN", resourceCulture);
            }
        }
        
        internal static string OkAndSimulatedThresholdCalcItemConfigEditor_1_JP {
            get {
                return ResourceManager.GetString("OkAndSimulatedThresholdCalcItemConfigEditor_1_JP", resourceCulture);
            }
        }
        
        internal static string OkAndSimulatedThresholdCalcItemConfigEditor_2_EN {
            get {
                return ResourceManager.GetString("OkAndSimulatedThresholdCalcItemConfigEditor_2_EN", resourceCulture);
            }
        }
        
        internal static string OkAndSimulatedThresholdCalcItemConfigEditor_2_JP {
            get {
                return ResourceManager.GetString("OkAndSimulatedThresholdCalcItemConfigEditor_2_JP", resourceCulture);
            }
        }
        
        internal static string PageHeader_1_EN {
            get {
                return ResourceManager.GetString("PageHeader_1_EN", resourceCulture);
            }
        }
        
        internal static string PageHeader_1_JP {
            get {
                return ResourceManager.GetString("PageHeader_1_JP", resourceCulture);
            }
        }
        
        internal static string PageHeader_2_EN {
            get {
                return ResourceManager.GetString("PageHeader_2_EN", resourceCulture);
            }
        }
        
        internal static string PageHeader_2_JP {
            get {
                return ResourceManager.GetString("PageHeader_2_JP", resourceCulture);
            }
        }
        
        internal static string PageHeader_3_EN {
            get {
                return ResourceManager.GetString("PageHeader_3_EN", resourceCulture);
            }
        }
        
        internal static string PageHeader_3_JP {
            get {
                return ResourceManager.GetString("PageHeader_3_JP", resourceCulture);
            }
        }
        
        internal static string PageHeader_4_EN {
            get {
                return ResourceManager.GetString("PageHeader_4_EN", resourceCulture);
            }
        }
        
        internal static string PageHeader_4_JP {
            get {
                return ResourceManager.GetString("PageHeader_4_JP", resourceCulture);
            }
        }
        
        internal static string ProcessPage_1_EN {
            get {
                return ResourceManager.GetString("ProcessPage_1_EN", resourceCulture);
            }
        }
        
        internal static string ProcessPage_1_JP {
            get {
                return ResourceManager.GetString("ProcessPage_1_JP", resourceCulture);
            }
        }
        
        internal static string ProcessPage_10_EN {
            get {
                return ResourceManager.GetString("ProcessPage_10_EN", resourceCulture);
            }
        }
        
        internal static string ProcessPage_10_JP {
            get {
                return ResourceManager.GetString("ProcessPage_10_JP", resourceCulture);
            }
        }
        
        internal static string ProcessPage_11_EN {
            get {
                return ResourceManager.GetString("ProcessPage_11_EN", resourceCulture);
            }
        }
        
        internal static string ProcessPage_11_JP {
            get {
                return ResourceManager.GetString("ProcessPage_11_JP", resourceCulture);
            }
        }
        
        internal static string ProcessPage_12_EN {
            get {
                return ResourceManager.GetString("ProcessPage_12_EN", resourceCulture);
            }
        }
        
        internal static string ProcessPage_12_JP {
            get {
                return ResourceManager.GetString("ProcessPage_12_JP", resourceCulture);
            }
        }
        
        internal static string ProcessPage_13_EN {
            get {
                return ResourceManager.GetString("ProcessPage_13_EN", resourceCulture);
            }
        }
        
        internal static string ProcessPage_13_JP {
            get {
                return ResourceManager.GetString("ProcessPage_13_JP", resourceCulture);
            }
        }
        
        internal static string ProcessPage_14_EN {
            get {
                return ResourceManager.GetString("ProcessPage_14_EN", resourceCulture);
            }
        }
        
        internal static string ProcessPage_14_JP {
            get {
                return ResourceManager.GetString("ProcessPage_14_JP", resourceCulture);
            }
        }
        
        internal static string ProcessPage_2_EN {
            get {
                return ResourceManager.GetString("ProcessPage_2_EN", resourceCulture);
            }
        }
        
        internal static string ProcessPage_2_JP {
            get {
                return ResourceManager.GetString("ProcessPage_2_JP", resourceCulture);
            }
        }
        
        internal static string ProcessPage_3_EN {
            get {
                return ResourceManager.GetString("ProcessPage_3_EN", resourceCulture);
            }
        }
        
        internal static string ProcessPage_3_JP {
            get {
                return ResourceManager.GetString("ProcessPage_3_JP", resourceCulture);
            }
        }
        
        internal static string ProcessPage_4_EN {
            get {
                return ResourceManager.GetString("ProcessPage_4_EN", resourceCulture);
            }
        }
        
        internal static string ProcessPage_4_JP {
            get {
                return ResourceManager.GetString("ProcessPage_4_JP", resourceCulture);
            }
        }
        
        internal static string ProcessPage_5_EN {
            get {
                return ResourceManager.GetString("ProcessPage_5_EN", resourceCulture);
            }
        }
        
        internal static string ProcessPage_5_JP {
            get {
                return ResourceManager.GetString("ProcessPage_5_JP", resourceCulture);
            }
        }
        
        internal static string ProcessPage_6_EN {
            get {
                return ResourceManager.GetString("ProcessPage_6_EN", resourceCulture);
            }
        }
        
        internal static string ProcessPage_6_JP {
            get {
                return ResourceManager.GetString("ProcessPage_6_JP", resourceCulture);
            }
        }
        
        internal static string ProcessPage_7_EN {
            get {
                return ResourceManager.GetString("ProcessPage_7_EN", resourceCulture);
            }
        }
        
        internal static string ProcessPage_7_JP {
            get {
                return ResourceManager.GetString("ProcessPage_7_JP", resourceCulture);
            }
        }
        
        internal static string ProcessPage_8_EN {
            get {
                return ResourceManager.GetString("ProcessPage_8_EN", resourceCulture);
            }
        }
        
        internal static string ProcessPage_8_JP {
            get {
                return ResourceManager.GetString("ProcessPage_8_JP", resourceCulture);
            }
        }
        
        internal static string ProcessPage_9_EN {
            get {
                return ResourceManager.GetString("ProcessPage_9_EN", resourceCulture);
            }
        }
        
        internal static string ProcessPage_9_JP {
            get {
                return ResourceManager.GetString("ProcessPage_9_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_1_EN {
            get {
                return ResourceManager.GetString("ResultForm_1_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_1_JP {
            get {
                return ResourceManager.GetString("ResultForm_1_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_10_EN {
            get {
                return ResourceManager.GetString("ResultForm_10_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_10_JP {
            get {
                return ResourceManager.GetString("ResultForm_10_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_11_EN {
            get {
                return ResourceManager.GetString("ResultForm_11_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_11_JP {
            get {
                return ResourceManager.GetString("ResultForm_11_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_12_EN {
            get {
                return ResourceManager.GetString("ResultForm_12_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_12_JP {
            get {
                return ResourceManager.GetString("ResultForm_12_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_13_EN {
            get {
                return ResourceManager.GetString("ResultForm_13_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_13_JP {
            get {
                return ResourceManager.GetString("ResultForm_13_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_14_EN {
            get {
                return ResourceManager.GetString("ResultForm_14_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_14_JP {
            get {
                return ResourceManager.GetString("ResultForm_14_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_15_EN {
            get {
                return ResourceManager.GetString("ResultForm_15_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_15_JP {
            get {
                return ResourceManager.GetString("ResultForm_15_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_16_EN {
            get {
                return ResourceManager.GetString("ResultForm_16_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_16_JP {
            get {
                return ResourceManager.GetString("ResultForm_16_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_17_EN {
            get {
                return ResourceManager.GetString("ResultForm_17_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_17_JP {
            get {
                return ResourceManager.GetString("ResultForm_17_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_18_EN {
            get {
                return ResourceManager.GetString("ResultForm_18_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_18_JP {
            get {
                return ResourceManager.GetString("ResultForm_18_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_19_EN {
            get {
                return ResourceManager.GetString("ResultForm_19_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_19_JP {
            get {
                return ResourceManager.GetString("ResultForm_19_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_2_EN {
            get {
                return ResourceManager.GetString("ResultForm_2_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_2_JP {
            get {
                return ResourceManager.GetString("ResultForm_2_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_20_EN {
            get {
                return ResourceManager.GetString("ResultForm_20_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_20_JP {
            get {
                return ResourceManager.GetString("ResultForm_20_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_21_EN {
            get {
                return ResourceManager.GetString("ResultForm_21_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_21_JP {
            get {
                return ResourceManager.GetString("ResultForm_21_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_22_EN {
            get {
                return ResourceManager.GetString("ResultForm_22_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_22_JP {
            get {
                return ResourceManager.GetString("ResultForm_22_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_23_EN {
            get {
                return ResourceManager.GetString("ResultForm_23_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_23_JP {
            get {
                return ResourceManager.GetString("ResultForm_23_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_24_EN {
            get {
                return ResourceManager.GetString("ResultForm_24_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_24_JP {
            get {
                return ResourceManager.GetString("ResultForm_24_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_25_EN {
            get {
                return ResourceManager.GetString("ResultForm_25_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_25_JP {
            get {
                return ResourceManager.GetString("ResultForm_25_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_26_EN {
            get {
                return ResourceManager.GetString("ResultForm_26_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_26_JP {
            get {
                return ResourceManager.GetString("ResultForm_26_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_27_EN {
            get {
                return ResourceManager.GetString("ResultForm_27_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_27_JP {
            get {
                return ResourceManager.GetString("ResultForm_27_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_28_EN {
            get {
                return ResourceManager.GetString("ResultForm_28_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_28_JP {
            get {
                return ResourceManager.GetString("ResultForm_28_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_29_EN {
            get {
                return ResourceManager.GetString("ResultForm_29_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_29_JP {
            get {
                return ResourceManager.GetString("ResultForm_29_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_3_EN {
            get {
                return ResourceManager.GetString("ResultForm_3_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_3_JP {
            get {
                return ResourceManager.GetString("ResultForm_3_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_30_EN {
            get {
                return ResourceManager.GetString("ResultForm_30_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_30_JP {
            get {
                return ResourceManager.GetString("ResultForm_30_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_31_EN {
            get {
                return ResourceManager.GetString("ResultForm_31_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_31_JP {
            get {
                return ResourceManager.GetString("ResultForm_31_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_32_EN {
            get {
                return ResourceManager.GetString("ResultForm_32_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_32_JP {
            get {
                return ResourceManager.GetString("ResultForm_32_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_33_EN {
            get {
                return ResourceManager.GetString("ResultForm_33_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_33_JP {
            get {
                return ResourceManager.GetString("ResultForm_33_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_34_EN {
            get {
                return ResourceManager.GetString("ResultForm_34_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_34_JP {
            get {
                return ResourceManager.GetString("ResultForm_34_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_35_EN {
            get {
                return ResourceManager.GetString("ResultForm_35_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_35_JP {
            get {
                return ResourceManager.GetString("ResultForm_35_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_36_EN {
            get {
                return ResourceManager.GetString("ResultForm_36_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_36_JP {
            get {
                return ResourceManager.GetString("ResultForm_36_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_37_EN {
            get {
                return ResourceManager.GetString("ResultForm_37_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_37_JP {
            get {
                return ResourceManager.GetString("ResultForm_37_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_38_EN {
            get {
                return ResourceManager.GetString("ResultForm_38_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_38_JP {
            get {
                return ResourceManager.GetString("ResultForm_38_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_39_EN {
            get {
                return ResourceManager.GetString("ResultForm_39_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_39_JP {
            get {
                return ResourceManager.GetString("ResultForm_39_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_4_EN {
            get {
                return ResourceManager.GetString("ResultForm_4_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_4_JP {
            get {
                return ResourceManager.GetString("ResultForm_4_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_40_EN {
            get {
                return ResourceManager.GetString("ResultForm_40_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_40_JP {
            get {
                return ResourceManager.GetString("ResultForm_40_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_41_EN {
            get {
                return ResourceManager.GetString("ResultForm_41_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_41_JP {
            get {
                return ResourceManager.GetString("ResultForm_41_JP", resourceCulture);
            }
        }
        
        internal static string ResultForm_42_EN {
            get {
                return ResourceManager.GetString("ResultForm_42_EN", resourceCulture);
            }
        }
        
        internal static string ResultForm_42_JP {
            get {
                return ResourceManager.GetString("ResultForm_42_JP", resourceCulture);
            }
        }
    }
}
