#pragma warning disable 1591

namespace GalleVio.Resources {
    
    
    internal partial class CommonResString {
        
        internal static string ImpactLevel_8_JP {
            get {
                return ResourceManager.GetString("ImpactLevel_8_JP", resourceCulture);
            }
        }
        
        internal static string ImpactLevel_9_EN {
            get {
                return ResourceManager.GetString("ImpactLevel_9_EN", resourceCulture);
            }
        }
        
        internal static string ImpactLevel_9_JP {
            get {
                return ResourceManager.GetString("ImpactLevel_9_JP", resourceCulture);
            }
        }
        
        internal static string InHouseAppInfo_1_EN {
            get {
                return ResourceManager.GetString("InHouseAppInfo_1_EN", resourceCulture);
            }
        }
        
        internal static string InHouseAppInfo_1_JP {
            get {
                return ResourceManager.GetString("InHouseAppInfo_1_JP", resourceCulture);
            }
        }
        
        internal static string KomMicsOptionRequestInfo_1_EN {
            get {
                return ResourceManager.GetString("KomMicsOptionRequestInfo_1_EN", resourceCulture);
            }
        }
        
        internal static string KomMicsOptionRequestInfo_1_JP {
            get {
                return ResourceManager.GetString("KomMicsOptionRequestInfo_1_JP", resourceCulture);
            }
        }
        
        internal static string KomMicsOptionRequestInfo_2_EN {
            get {
                return ResourceManager.GetString("KomMicsOptionRequestInfo_2_EN", resourceCulture);
            }
        }
        
        internal static string KomMicsOptionRequestInfo_2_JP {
            get {
                return ResourceManager.GetString("KomMicsOptionRequestInfo_2_JP", resourceCulture);
            }
        }
        
        internal static string KomMicsOptionRequestInfo_3_EN {
            get {
                return ResourceManager.GetString("KomMicsOptionRequestInfo_3_EN", resourceCulture);
            }
        }
        
        internal static string KomMicsOptionRequestInfo_3_JP {
            get {
                return ResourceManager.GetString("KomMicsOptionRequestInfo_3_JP", resourceCulture);
            }
        }
        
        internal static string KomMicsOptionRequestInfo_4_EN {
            get {
                return ResourceManager.GetString("KomMicsOptionRequestInfo_4_EN", resourceCulture);
            }
        }
        
        internal static string KomMicsOptionRequestInfo_4_JP {
            get {
                return ResourceManager.GetString("KomMicsOptionRequestInfo_4_JP", resourceCulture);
            }
        }
        
        internal static string KomMicsOptionRequestInfo_5_EN {
            get {
                return ResourceManager.GetString("KomMicsOptionRequestInfo_5_EN", resourceCulture);
            }
        }
        
        internal static string KomMicsOptionRequestInfo_5_JP {
            get {
                return ResourceManager.GetString("KomMicsOptionRequestInfo_5_JP", resourceCulture);
            }
        }
        
        internal static string KomMicsOptionRequestInfo_6_EN {
            get {
                return ResourceManager.GetString("KomMicsOptionRequestInfo_6_EN", resourceCulture);
            }
        }
        
        internal static string KomMicsOptionRequestInfo_6_JP {
            get {
                return ResourceManager.GetString("KomMicsOptionRequestInfo_6_JP", resourceCulture);
            }
        }
        
        internal static string KomMicsOptionRequestInfo_7_EN {
            get {
                return ResourceManager.GetString("KomMicsOptionRequestInfo_7_EN", resourceCulture);
            }
        }
        
        internal static string KomMicsOptionRequestInfo_7_JP {
            get {
                return ResourceManager.GetString("KomMicsOptionRequestInfo_7_JP", resourceCulture);
            }
        }
        
        internal static string KomMicsOptionRequestInfo_8_EN {
            get {
                return ResourceManager.GetString("KomMicsOptionRequestInfo_8_EN", resourceCulture);
            }
        }
        
        internal static string KomMicsOptionRequestInfo_8_JP {
            get {
                return ResourceManager.GetString("KomMicsOptionRequestInfo_8_JP", resourceCulture);
            }
        }
        
        internal static string KomMicsOptionRequestInfo_9_EN {
            get {
                return ResourceManager.GetString("KomMicsOptionRequestInfo_9_EN", resourceCulture);
            }
        }
        
        internal static string KomMicsOptionRequestInfo_9_JP {
            get {
                return ResourceManager.GetString("KomMicsOptionRequestInfo_9_JP", resourceCulture);
            }
        }
        
        internal static string LearningCommonConfig_1_EN {
            get {
                return ResourceManager.GetString("LearningCommonConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string LearningCommonConfig_1_JP {
            get {
                return ResourceManager.GetString("LearningCommonConfig_1_JP", resourceCulture);
            }
        }
        
        internal static string LearningConfig_1_EN {
            get {
                return ResourceManager.GetString("LearningConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string LearningConfig_1_JP {
            get {
                return ResourceManager.GetString("LearningConfig_1_JP", resourceCulture);
            }
        }
        
        internal static string LearningConfig_2_EN {
            get {
                return ResourceManager.GetString("LearningConfig_2_EN", resourceCulture);
            }
        }
        
        internal static string LearningConfig_2_JP {
            get {
                return ResourceManager.GetString("LearningConfig_2_JP", resourceCulture);
            }
        }
        
        internal static string LearningConfig_3_EN {
            get {
                return ResourceManager.GetString("LearningConfig_3_EN", resourceCulture);
            }
        }
        
        internal static string LearningConfig_3_JP {
            get {
                return ResourceManager.GetString("LearningConfig_3_JP", resourceCulture);
            }
        }
        
        internal static string LearningConfig_4_EN {
            get {
                return ResourceManager.GetString("LearningConfig_4_EN", resourceCulture);
            }
        }
        
        internal static string LearningConfig_4_JP {
            get {
                return ResourceManager.GetString("LearningConfig_4_JP", resourceCulture);
            }
        }
        
        internal static string LearningConfig_5_EN {
            get {
                return ResourceManager.GetString("LearningConfig_5_EN", resourceCulture);
            }
        }
        
        internal static string LearningConfig_5_JP {
            get {
                return ResourceManager.GetString("LearningConfig_5_JP", resourceCulture);
            }
        }
        
        internal static string LearningDataPattern_1_EN {
            get {
                return ResourceManager.GetString("LearningDataPattern_1_EN", resourceCulture);
            }
        }
        
        internal static string LearningDataPattern_1_JP {
            get {
                return ResourceManager.GetString("LearningDataPattern_1_JP", resourceCulture);
            }
        }
        
        internal static string LearningDataPattern_2_EN {
            get {
                return ResourceManager.GetString("LearningDataPattern_2_EN", resourceCulture);
            }
        }
        
        internal static string LearningDataPattern_2_JP {
            get {
                return ResourceManager.GetString("LearningDataPattern_2_JP", resourceCulture);
            }
        }
        
        internal static string LearningItem_1_EN {
            get {
                return ResourceManager.GetString("LearningItem_1_EN", resourceCulture);
            }
        }
        
        internal static string LearningItem_1_JP {
            get {
                return ResourceManager.GetString("LearningItem_1_JP", resourceCulture);
            }
        }
        
        internal static string LearningItem_10_EN {
            get {
                return ResourceManager.GetString("LearningItem_10_EN", resourceCulture);
            }
        }
        
        internal static string LearningItem_10_JP {
            get {
                return ResourceManager.GetString("LearningItem_10_JP", resourceCulture);
            }
        }
        
        internal static string LearningItem_11_EN {
            get {
                return ResourceManager.GetString("LearningItem_11_EN", resourceCulture);
            }
        }
        
        internal static string LearningItem_11_JP {
            get {
                return ResourceManager.GetString("LearningItem_11_JP", resourceCulture);
            }
        }
        
        internal static string LearningItem_12_EN {
            get {
                return ResourceManager.GetString("LearningItem_12_EN", resourceCulture);
            }
        }
        
        internal static string LearningItem_12_JP {
            get {
                return ResourceManager.GetString("LearningItem_12_JP", resourceCulture);
            }
        }
        
        internal static string LearningItem_2_EN {
            get {
                return ResourceManager.GetString("LearningItem_2_EN", resourceCulture);
            }
        }
        
        internal static string LearningItem_2_JP {
            get {
                return ResourceManager.GetString("LearningItem_2_JP", resourceCulture);
            }
        }
        
        internal static string LearningItem_3_EN {
            get {
                return ResourceManager.GetString("LearningItem_3_EN", resourceCulture);
            }
        }
        
        internal static string LearningItem_3_JP {
            get {
                return ResourceManager.GetString("LearningItem_3_JP", resourceCulture);
            }
        }
        
        internal static string LearningItem_4_EN {
            get {
                return ResourceManager.GetString("LearningItem_4_EN", resourceCulture);
            }
        }
        
        internal static string LearningItem_4_JP {
            get {
                return ResourceManager.GetString("LearningItem_4_JP", resourceCulture);
            }
        }
        
        internal static string LearningItem_5_EN {
            get {
                return ResourceManager.GetString("LearningItem_5_EN", resourceCulture);
            }
        }
        
        internal static string LearningItem_5_JP {
            get {
                return ResourceManager.GetString("LearningItem_5_JP", resourceCulture);
            }
        }
        
        internal static string LearningItem_6_EN {
            get {
                return ResourceManager.GetString("LearningItem_6_EN", resourceCulture);
            }
        }
        
        internal static string LearningItem_6_JP {
            get {
                return ResourceManager.GetString("LearningItem_6_JP", resourceCulture);
            }
        }
        
        internal static string LearningItem_7_EN {
            get {
                return ResourceManager.GetString("LearningItem_7_EN", resourceCulture);
            }
        }
        
        internal static string LearningItem_7_JP {
            get {
                return ResourceManager.GetString("LearningItem_7_JP", resourceCulture);
            }
        }
        
        internal static string LearningItem_8_EN {
            get {
                return ResourceManager.GetString("LearningItem_8_EN", resourceCulture);
            }
        }
        
        internal static string LearningItem_8_JP {
            get {
                return ResourceManager.GetString("LearningItem_8_JP", resourceCulture);
            }
        }
        
        internal static string LearningItem_9_EN {
            get {
                return ResourceManager.GetString("LearningItem_9_EN", resourceCulture);
            }
        }
        
        internal static string LearningItem_9_JP {
            get {
                return ResourceManager.GetString("LearningItem_9_JP", resourceCulture);
            }
        }
        
        internal static string LearningResult_1_EN {
            get {
                return ResourceManager.GetString("LearningResult_1_EN", resourceCulture);
            }
        }
        
        internal static string LearningResult_1_JP {
            get {
                return ResourceManager.GetString("LearningResult_1_JP", resourceCulture);
            }
        }
        
        internal static string LearningResult_2_EN {
            get {
                return ResourceManager.GetString("LearningResult_2_EN", resourceCulture);
            }
        }
        
        internal static string LearningResult_2_JP {
            get {
                return ResourceManager.GetString("LearningResult_2_JP", resourceCulture);
            }
        }
        
        internal static string LearningResult_3_EN {
            get {
                return ResourceManager.GetString("LearningResult_3_EN", resourceCulture);
            }
        }
        
        internal static string LearningResult_3_JP {
            get {
                return ResourceManager.GetString("LearningResult_3_JP", resourceCulture);
            }
        }
        
        internal static string LearningResult_4_EN {
            get {
                return ResourceManager.GetString("LearningResult_4_EN", resourceCulture);
            }
        }
        
        internal static string LearningResult_4_JP {
            get {
                return ResourceManager.GetString("LearningResult_4_JP", resourceCulture);
            }
        }
        
        internal static string LearningResult_5_EN {
            get {
                return ResourceManager.GetString("LearningResult_5_EN", resourceCulture);
            }
        }
        
        internal static string LearningResult_5_JP {
            get {
                return ResourceManager.GetString("LearningResult_5_JP", resourceCulture);
            }
        }
        
        internal static string LearningResultInfo_1_EN {
            get {
                return ResourceManager.GetString("LearningResultInfo_1_EN", resourceCulture);
            }
        }
        
        internal static string LearningResultInfo_1_JP {
            get {
                return ResourceManager.GetString("LearningResultInfo_1_JP", resourceCulture);
            }
        }
        
        internal static string LearningResultInfo_10_EN {
            get {
                return ResourceManager.GetString("LearningResultInfo_10_EN", resourceCulture);
            }
        }
        
        internal static string LearningResultInfo_10_JP {
            get {
                return ResourceManager.GetString("LearningResultInfo_10_JP", resourceCulture);
            }
        }
        
        internal static string LearningResultInfo_11_EN {
            get {
                return ResourceManager.GetString("LearningResultInfo_11_EN", resourceCulture);
            }
        }
        
        internal static string LearningResultInfo_11_JP {
            get {
                return ResourceManager.GetString("LearningResultInfo_11_JP", resourceCulture);
            }
        }
        
        internal static string LearningResultInfo_2_EN {
            get {
                return ResourceManager.GetString("LearningResultInfo_2_EN", resourceCulture);
            }
        }
        
        internal static string LearningResultInfo_2_JP {
            get {
                return ResourceManager.GetString("LearningResultInfo_2_JP", resourceCulture);
            }
        }
        
        internal static string LearningResultInfo_3_EN {
            get {
                return ResourceManager.GetString("LearningResultInfo_3_EN", resourceCulture);
            }
        }
        
        internal static string LearningResultInfo_3_JP {
            get {
                return ResourceManager.GetString("LearningResultInfo_3_JP", resourceCulture);
            }
        }
        
        internal static string LearningResultInfo_4_EN {
            get {
                return ResourceManager.GetString("LearningResultInfo_4_EN", resourceCulture);
            }
        }
        
        internal static string LearningResultInfo_4_JP {
            get {
                return ResourceManager.GetString("LearningResultInfo_4_JP", resourceCulture);
            }
        }
        
        internal static string LearningResultInfo_5_EN {
            get {
                return ResourceManager.GetString("LearningResultInfo_5_EN", resourceCulture);
            }
        }
        
        internal static string LearningResultInfo_5_JP {
            get {
                return ResourceManager.GetString("LearningResultInfo_5_JP", resourceCulture);
            }
        }
        
        internal static string LearningResultInfo_6_EN {
            get {
                return ResourceManager.GetString("LearningResultInfo_6_EN", resourceCulture);
            }
        }
        
        internal static string LearningResultInfo_6_JP {
            get {
                return ResourceManager.GetString("LearningResultInfo_6_JP", resourceCulture);
            }
        }
        
        internal static string LearningResultInfo_7_EN {
            get {
                return ResourceManager.GetString("LearningResultInfo_7_EN", resourceCulture);
            }
        }
        
        internal static string LearningResultInfo_7_JP {
            get {
                return ResourceManager.GetString("LearningResultInfo_7_JP", resourceCulture);
            }
        }
        
        internal static string LearningResultInfo_8_EN {
            get {
                return ResourceManager.GetString("LearningResultInfo_8_EN", resourceCulture);
            }
        }
        
        internal static string LearningResultInfo_8_JP {
            get {
                return ResourceManager.GetString("LearningResultInfo_8_JP", resourceCulture);
            }
        }
        
        internal static string LearningResultInfo_9_EN {
            get {
                return ResourceManager.GetString("LearningResultInfo_9_EN", resourceCulture);
            }
        }
        
        internal static string LearningResultInfo_9_JP {
            get {
                return ResourceManager.GetString("LearningResultInfo_9_JP", resourceCulture);
            }
        }
        
        internal static string LoggerOption_1_EN {
            get {
                return ResourceManager.GetString("LoggerOption_1_EN", resourceCulture);
            }
        }
        
        internal static string LoggerOption_1_JP {
            get {
                return ResourceManager.GetString("LoggerOption_1_JP", resourceCulture);
            }
        }
        
        internal static string LoggerOption_2_EN {
            get {
                return ResourceManager.GetString("LoggerOption_2_EN", resourceCulture);
            }
        }
        
        internal static string LoggerOption_2_JP {
            get {
                return ResourceManager.GetString("LoggerOption_2_JP", resourceCulture);
            }
        }
        
        internal static string LoggerOption_3_EN {
            get {
                return ResourceManager.GetString("LoggerOption_3_EN", resourceCulture);
            }
        }
        
        internal static string LoggerOption_3_JP {
            get {
                return ResourceManager.GetString("LoggerOption_3_JP", resourceCulture);
            }
        }
        
        internal static string LoggerOption_4_EN {
            get {
                return ResourceManager.GetString("LoggerOption_4_EN", resourceCulture);
            }
        }
        
        internal static string LoggerOption_4_JP {
            get {
                return ResourceManager.GetString("LoggerOption_4_JP", resourceCulture);
            }
        }
        
        internal static string LoggerOption_5_EN {
            get {
                return ResourceManager.GetString("LoggerOption_5_EN", resourceCulture);
            }
        }
        
        internal static string LoggerOption_5_JP {
            get {
                return ResourceManager.GetString("LoggerOption_5_JP", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_1_EN {
            get {
                return ResourceManager.GetString("MachineInfoKey_1_EN", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_1_JP {
            get {
                return ResourceManager.GetString("MachineInfoKey_1_JP", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_10_EN {
            get {
                return ResourceManager.GetString("MachineInfoKey_10_EN", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_10_JP {
            get {
                return ResourceManager.GetString("MachineInfoKey_10_JP", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_11_EN {
            get {
                return ResourceManager.GetString("MachineInfoKey_11_EN", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_11_JP {
            get {
                return ResourceManager.GetString("MachineInfoKey_11_JP", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_12_EN {
            get {
                return ResourceManager.GetString("MachineInfoKey_12_EN", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_12_JP {
            get {
                return ResourceManager.GetString("MachineInfoKey_12_JP", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_13_EN {
            get {
                return ResourceManager.GetString("MachineInfoKey_13_EN", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_13_JP {
            get {
                return ResourceManager.GetString("MachineInfoKey_13_JP", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_14_EN {
            get {
                return ResourceManager.GetString("MachineInfoKey_14_EN", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_14_JP {
            get {
                return ResourceManager.GetString("MachineInfoKey_14_JP", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_15_EN {
            get {
                return ResourceManager.GetString("MachineInfoKey_15_EN", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_15_JP {
            get {
                return ResourceManager.GetString("MachineInfoKey_15_JP", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_16_EN {
            get {
                return ResourceManager.GetString("MachineInfoKey_16_EN", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_16_JP {
            get {
                return ResourceManager.GetString("MachineInfoKey_16_JP", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_17_EN {
            get {
                return ResourceManager.GetString("MachineInfoKey_17_EN", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_17_JP {
            get {
                return ResourceManager.GetString("MachineInfoKey_17_JP", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_18_EN {
            get {
                return ResourceManager.GetString("MachineInfoKey_18_EN", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_18_JP {
            get {
                return ResourceManager.GetString("MachineInfoKey_18_JP", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_19_EN {
            get {
                return ResourceManager.GetString("MachineInfoKey_19_EN", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_19_JP {
            get {
                return ResourceManager.GetString("MachineInfoKey_19_JP", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_2_EN {
            get {
                return ResourceManager.GetString("MachineInfoKey_2_EN", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_2_JP {
            get {
                return ResourceManager.GetString("MachineInfoKey_2_JP", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_20_EN {
            get {
                return ResourceManager.GetString("MachineInfoKey_20_EN", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_20_JP {
            get {
                return ResourceManager.GetString("MachineInfoKey_20_JP", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_21_EN {
            get {
                return ResourceManager.GetString("MachineInfoKey_21_EN", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_21_JP {
            get {
                return ResourceManager.GetString("MachineInfoKey_21_JP", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_22_EN {
            get {
                return ResourceManager.GetString("MachineInfoKey_22_EN", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_22_JP {
            get {
                return ResourceManager.GetString("MachineInfoKey_22_JP", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_23_EN {
            get {
                return ResourceManager.GetString("MachineInfoKey_23_EN", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_23_JP {
            get {
                return ResourceManager.GetString("MachineInfoKey_23_JP", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_24_EN {
            get {
                return ResourceManager.GetString("MachineInfoKey_24_EN", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_24_JP {
            get {
                return ResourceManager.GetString("MachineInfoKey_24_JP", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_25_EN {
            get {
                return ResourceManager.GetString("MachineInfoKey_25_EN", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_25_JP {
            get {
                return ResourceManager.GetString("MachineInfoKey_25_JP", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_3_EN {
            get {
                return ResourceManager.GetString("MachineInfoKey_3_EN", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_3_JP {
            get {
                return ResourceManager.GetString("MachineInfoKey_3_JP", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_4_EN {
            get {
                return ResourceManager.GetString("MachineInfoKey_4_EN", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_4_JP {
            get {
                return ResourceManager.GetString("MachineInfoKey_4_JP", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_5_EN {
            get {
                return ResourceManager.GetString("MachineInfoKey_5_EN", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_5_JP {
            get {
                return ResourceManager.GetString("MachineInfoKey_5_JP", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_6_EN {
            get {
                return ResourceManager.GetString("MachineInfoKey_6_EN", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_6_JP {
            get {
                return ResourceManager.GetString("MachineInfoKey_6_JP", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_7_EN {
            get {
                return ResourceManager.GetString("MachineInfoKey_7_EN", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_7_JP {
            get {
                return ResourceManager.GetString("MachineInfoKey_7_JP", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_8_EN {
            get {
                return ResourceManager.GetString("MachineInfoKey_8_EN", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_8_JP {
            get {
                return ResourceManager.GetString("MachineInfoKey_8_JP", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_9_EN {
            get {
                return ResourceManager.GetString("MachineInfoKey_9_EN", resourceCulture);
            }
        }
        
        internal static string MachineInfoKey_9_JP {
            get {
                return ResourceManager.GetString("MachineInfoKey_9_JP", resourceCulture);
            }
        }
        
        internal static string MachineMaker_1_EN {
            get {
                return ResourceManager.GetString("MachineMaker_1_EN", resourceCulture);
            }
        }
        
        internal static string MachineMaker_1_JP {
            get {
                return ResourceManager.GetString("MachineMaker_1_JP", resourceCulture);
            }
        }
        
        internal static string MachineMaker_2_EN {
            get {
                return ResourceManager.GetString("MachineMaker_2_EN", resourceCulture);
            }
        }
        
        internal static string MachineMaker_2_JP {
            get {
                return ResourceManager.GetString("MachineMaker_2_JP", resourceCulture);
            }
        }
        
        internal static string MachineMaker_3_EN {
            get {
                return ResourceManager.GetString("MachineMaker_3_EN", resourceCulture);
            }
        }
        
        internal static string MachineMaker_3_JP {
            get {
                return ResourceManager.GetString("MachineMaker_3_JP", resourceCulture);
            }
        }
        
        internal static string MachineryAttributeType_1_EN {
            get {
                return ResourceManager.GetString("MachineryAttributeType_1_EN", resourceCulture);
            }
        }
        
        internal static string MachineryAttributeType_1_JP {
            get {
                return ResourceManager.GetString("MachineryAttributeType_1_JP", resourceCulture);
            }
        }
        
        internal static string MachineryAttributeType_2_EN {
            get {
                return ResourceManager.GetString("MachineryAttributeType_2_EN", resourceCulture);
            }
        }
        
        internal static string MachineryAttributeType_2_JP {
            get {
                return ResourceManager.GetString("MachineryAttributeType_2_JP", resourceCulture);
            }
        }
        
        internal static string MachineryAttributeType_3_EN {
            get {
                return ResourceManager.GetString("MachineryAttributeType_3_EN", resourceCulture);
            }
        }
        
        internal static string MachineryAttributeType_3_JP {
            get {
                return ResourceManager.GetString("MachineryAttributeType_3_JP", resourceCulture);
            }
        }
        
        internal static string MailAddressHelper_1_EN {
            get {
                return ResourceManager.GetString("MailAddressHelper_1_EN", resourceCulture);
            }
        }
        
        internal static string MailAddressHelper_1_JP {
            get {
                return ResourceManager.GetString("MailAddressHelper_1_JP", resourceCulture);
            }
        }
        
        internal static string MailGroupEditType_1_EN {
            get {
                return ResourceManager.GetString("MailGroupEditType_1_EN", resourceCulture);
            }
        }
        
        internal static string MailGroupEditType_1_JP {
            get {
                return ResourceManager.GetString("MailGroupEditType_1_JP", resourceCulture);
            }
        }
        
        internal static string MailGroupEditType_2_EN {
            get {
                return ResourceManager.GetString("MailGroupEditType_2_EN", resourceCulture);
            }
        }
        
        internal static string MailGroupEditType_2_JP {
            get {
                return ResourceManager.GetString("MailGroupEditType_2_JP", resourceCulture);
            }
        }
        
        internal static string MailGroupInfo_1_EN {
            get {
                return ResourceManager.GetString("MailGroupInfo_1_EN", resourceCulture);
            }
        }
        
        internal static string MailGroupInfo_1_JP {
            get {
                return ResourceManager.GetString("MailGroupInfo_1_JP", resourceCulture);
            }
        }
        
        internal static string MailGroupInfo_2_EN {
            get {
                return ResourceManager.GetString("MailGroupInfo_2_EN", resourceCulture);
            }
        }
        
        internal static string MailGroupInfo_2_JP {
            get {
                return ResourceManager.GetString("MailGroupInfo_2_JP", resourceCulture);
            }
        }
        
        internal static string MailNotificationType_1_EN {
            get {
                return ResourceManager.GetString("MailNotificationType_1_EN", resourceCulture);
            }
        }
        
        internal static string MailNotificationType_1_JP {
            get {
                return ResourceManager.GetString("MailNotificationType_1_JP", resourceCulture);
            }
        }
        
        internal static string MailNotificationType_10_EN {
            get {
                return ResourceManager.GetString("MailNotificationType_10_EN", resourceCulture);
            }
        }
        
        internal static string MailNotificationType_10_JP {
            get {
                return ResourceManager.GetString("MailNotificationType_10_JP", resourceCulture);
            }
        }
        
        internal static string MailNotificationType_11_EN {
            get {
                return ResourceManager.GetString("MailNotificationType_11_EN", resourceCulture);
            }
        }
        
        internal static string MailNotificationType_11_JP {
            get {
                return ResourceManager.GetString("MailNotificationType_11_JP", resourceCulture);
            }
        }
        
        internal static string MailNotificationType_12_EN {
            get {
                return ResourceManager.GetString("MailNotificationType_12_EN", resourceCulture);
            }
        }
        
        internal static string MailNotificationType_12_JP {
            get {
                return ResourceManager.GetString("MailNotificationType_12_JP", resourceCulture);
            }
        }
        
        internal static string MailNotificationType_13_EN {
            get {
                return ResourceManager.GetString("MailNotificationType_13_EN", resourceCulture);
            }
        }
        
        internal static string MailNotificationType_13_JP {
            get {
                return ResourceManager.GetString("MailNotificationType_13_JP", resourceCulture);
            }
        }
        
        internal static string MailNotificationType_14_EN {
            get {
                return ResourceManager.GetString("MailNotificationType_14_EN", resourceCulture);
            }
        }
        
        internal static string MailNotificationType_14_JP {
            get {
                return ResourceManager.GetString("MailNotificationType_14_JP", resourceCulture);
            }
        }
        
        internal static string MailNotificationType_15_EN {
            get {
                return ResourceManager.GetString("MailNotificationType_15_EN", resourceCulture);
            }
        }
        
        internal static string MailNotificationType_15_JP {
            get {
                return ResourceManager.GetString("MailNotificationType_15_JP", resourceCulture);
            }
        }
        
        internal static string MailNotificationType_16_EN {
            get {
                return ResourceManager.GetString("MailNotificationType_16_EN", resourceCulture);
            }
        }
        
        internal static string MailNotificationType_16_JP {
            get {
                return ResourceManager.GetString("MailNotificationType_16_JP", resourceCulture);
            }
        }
        
        internal static string MailNotificationType_17_EN {
            get {
                return ResourceManager.GetString("MailNotificationType_17_EN", resourceCulture);
            }
        }
        
        internal static string MailNotificationType_17_JP {
            get {
                return ResourceManager.GetString("MailNotificationType_17_JP", resourceCulture);
            }
        }
        
        internal static string MailNotificationType_2_EN {
            get {
                return ResourceManager.GetString("MailNotificationType_2_EN", resourceCulture);
            }
        }
        
        internal static string MailNotificationType_2_JP {
            get {
                return ResourceManager.GetString("MailNotificationType_2_JP", resourceCulture);
            }
        }
        
        internal static string MailNotificationType_3_EN {
            get {
                return ResourceManager.GetString("MailNotificationType_3_EN", resourceCulture);
            }
        }
        
        internal static string MailNotificationType_3_JP {
            get {
                return ResourceManager.GetString("MailNotificationType_3_JP", resourceCulture);
            }
        }
        
        internal static string MailNotificationType_4_EN {
            get {
                return ResourceManager.GetString("MailNotificationType_4_EN", resourceCulture);
            }
        }
        
        internal static string MailNotificationType_4_JP {
            get {
                return ResourceManager.GetString("MailNotificationType_4_JP", resourceCulture);
            }
        }
        
        internal static string MailNotificationType_5_EN {
            get {
                return ResourceManager.GetString("MailNotificationType_5_EN", resourceCulture);
            }
        }
        
        internal static string MailNotificationType_5_JP {
            get {
                return ResourceManager.GetString("MailNotificationType_5_JP", resourceCulture);
            }
        }
        
        internal static string MailNotificationType_6_EN {
            get {
                return ResourceManager.GetString("MailNotificationType_6_EN", resourceCulture);
            }
        }
    }
}

#pragma warning restore 1591
