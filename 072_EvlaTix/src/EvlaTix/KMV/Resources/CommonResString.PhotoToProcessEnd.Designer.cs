namespace EvlaTix.KMV.Resources {
    internal partial class CommonResString {
        internal static string PhotoColumns_37_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_37_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_38_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_38_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_38_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_38_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_39_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_39_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_39_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_39_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_4_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_4_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_4_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_4_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_40_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_40_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_40_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_40_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_41_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_41_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_41_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_41_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_42_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_42_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_42_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_42_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_43_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_43_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_43_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_43_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_44_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_44_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_44_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_44_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_45_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_45_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_45_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_45_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_46_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_46_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_46_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_46_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_47_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_47_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_47_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_47_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_48_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_48_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_48_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_48_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_49_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_49_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_49_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_49_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_5_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_5_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_5_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_5_JP", resourceCulture);
            }
        }

        internal static string PhotoColumns_50_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_50_EN", resourceCulture);
            }
        }

        internal static string PhotoColumns_50_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_50_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_51_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_51_EN", resourceCulture);
            }
        }

        internal static string PhotoColumns_51_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_51_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_52_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_52_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_52_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_52_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_53_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_53_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_53_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_53_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_54_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_54_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_54_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_54_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_55_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_55_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_55_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_55_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_56_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_56_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_56_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_56_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_57_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_57_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_57_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_57_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_58_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_58_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_58_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_58_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_59_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_59_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_59_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_59_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_6_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_6_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_6_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_6_JP", resourceCulture);
            }
        }

        internal static string PhotoColumns_60_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_60_EN", resourceCulture);
            }
        }

        internal static string PhotoColumns_60_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_60_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_61_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_61_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_61_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_61_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_62_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_62_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_62_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_62_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_63_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_63_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_63_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_63_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_64_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_64_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_64_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_64_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_65_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_65_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_65_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_65_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_66_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_66_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_66_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_66_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_67_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_67_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_67_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_67_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_68_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_68_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_68_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_68_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_69_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_69_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_69_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_69_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_7_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_7_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_7_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_7_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_70_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_70_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_70_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_70_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_71_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_71_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_71_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_71_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_72_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_72_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_72_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_72_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_73_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_73_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_73_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_73_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_74_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_74_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_74_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_74_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_75_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_75_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_75_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_75_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_76_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_76_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_76_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_76_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_77_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_77_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_77_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_77_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_78_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_78_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_78_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_78_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_79_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_79_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_79_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_79_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_8_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_8_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_8_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_8_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_80_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_80_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_80_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_80_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_81_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_81_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_81_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_81_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_82_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_82_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_82_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_82_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_83_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_83_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_83_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_83_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_84_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_84_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_84_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_84_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_85_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_85_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_85_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_85_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_86_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_86_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_86_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_86_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_87_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_87_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_87_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_87_JP", resourceCulture);
            }
        }
        internal static string PhotoColumns_88_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_88_EN", resourceCulture);
            }
        }
        internal static string PhotoColumns_88_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_88_JP", resourceCulture);
            }
        }

        internal static string PhotoColumns_89_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_89_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_89_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_89_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_9_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_9_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_9_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_9_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_90_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_90_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_90_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_90_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_91_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_91_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_91_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_91_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_92_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_92_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_92_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_92_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_93_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_93_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_93_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_93_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_94_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_94_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_94_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_94_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_95_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_95_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_95_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_95_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_96_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_96_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_96_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_96_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_97_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_97_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_97_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_97_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_98_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_98_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_98_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_98_JP", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_99_EN {
            get {
                return ResourceManager.GetString("PhotoColumns_99_EN", resourceCulture);
            }
        }
        
        internal static string PhotoColumns_99_JP {
            get {
                return ResourceManager.GetString("PhotoColumns_99_JP", resourceCulture);
            }
        }
        
        internal static string PluginMng_1_EN {
            get {
                return ResourceManager.GetString("PluginMng_1_EN", resourceCulture);
            }
        }
        
        internal static string PluginMng_1_JP {
            get {
                return ResourceManager.GetString("PluginMng_1_JP", resourceCulture);
            }
        }
        
        internal static string PositionEditSeq_1_EN {
            get {
                return ResourceManager.GetString("PositionEditSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string PositionEditSeq_1_JP {
            get {
                return ResourceManager.GetString("PositionEditSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string PositionEditSeq_2_EN {
            get {
                return ResourceManager.GetString("PositionEditSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string PositionEditSeq_2_JP {
            get {
                return ResourceManager.GetString("PositionEditSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string PositionEditSeq_3_EN {
            get {
                return ResourceManager.GetString("PositionEditSeq_3_EN", resourceCulture);
            }
        }
        
        internal static string PositionEditSeq_3_JP {
            get {
                return ResourceManager.GetString("PositionEditSeq_3_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_1_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_1_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_1_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_1_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_10_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_10_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_10_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_10_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_100_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_100_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_100_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_100_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_101_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_101_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_101_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_101_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_102_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_102_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_102_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_102_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_103_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_103_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_103_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_103_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_104_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_104_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_104_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_104_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_105_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_105_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_105_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_105_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_106_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_106_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_106_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_106_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_107_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_107_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_107_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_107_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_108_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_108_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_108_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_108_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_109_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_109_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_109_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_109_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_11_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_11_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_11_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_11_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_110_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_110_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_110_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_110_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_111_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_111_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_111_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_111_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_112_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_112_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_112_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_112_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_113_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_113_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_113_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_113_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_114_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_114_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_114_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_114_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_115_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_115_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_115_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_115_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_116_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_116_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_116_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_116_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_117_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_117_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_117_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_117_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_118_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_118_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_118_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_118_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_119_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_119_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_119_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_119_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_12_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_12_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_12_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_12_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_120_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_120_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_120_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_120_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_121_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_121_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_121_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_121_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_122_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_122_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_122_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_122_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_123_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_123_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_123_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_123_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_124_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_124_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_124_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_124_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_125_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_125_EN", resourceCulture);
            }
        }
    }
}
