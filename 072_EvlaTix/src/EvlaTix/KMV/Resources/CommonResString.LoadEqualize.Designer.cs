namespace EvlaTix.KMV.Resources {
    /// <summary>
    ///   指定された型の、ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    /// </summary>
    internal partial class CommonResString {
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_4_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_4_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_40_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_40_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_40_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_40_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_41_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_41_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_41_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_41_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_42_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_42_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_42_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_42_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_43_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_43_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_43_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_43_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_44_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_44_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_44_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_44_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_45_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_45_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_45_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_45_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_46_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_46_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_46_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_46_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_47_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_47_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_47_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_47_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_48_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_48_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_48_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_48_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_49_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_49_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_49_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_49_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_5_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_5_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_50_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_50_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_50_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_50_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_51_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_51_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_51_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_51_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_52_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_52_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_52_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_52_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_53_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_53_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_53_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_53_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_54_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_54_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_54_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_54_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_55_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_55_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_55_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_55_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_56_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_56_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_56_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_56_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_57_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_57_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_57_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_57_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_58_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_58_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_58_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_58_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_59_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_59_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_59_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_59_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_6_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_6_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_6_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_60_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_60_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_60_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_60_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_61_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_61_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_61_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_61_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_62_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_62_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_62_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_62_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_63_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_63_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_63_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_63_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_64_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_64_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_64_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_64_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_65_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_65_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_65_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_65_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_66_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_66_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_66_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_66_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_67_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_67_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_67_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_67_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_68_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_68_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_68_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_68_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_69_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_69_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_69_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_69_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_7_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_7_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_7_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_70_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_70_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_70_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_70_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_71_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_71_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_71_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_71_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_72_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_72_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_72_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_72_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_73_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_73_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_73_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_73_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_74_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_74_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_74_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_74_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_75_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_75_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_75_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_75_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_76_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_76_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_76_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_76_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_77_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_77_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_77_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_77_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_78_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_78_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_78_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_78_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_79_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_79_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_79_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_79_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_8_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_8_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_8_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_80_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_80_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_80_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_80_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_81_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_81_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_81_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_81_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_82_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_82_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_82_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_82_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_83_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_83_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_83_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_83_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_84_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_84_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_84_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_84_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_85_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_85_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_85_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_85_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_86_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_86_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_86_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_86_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_87_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_87_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_87_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_87_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_88_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_88_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_88_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_88_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_89_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_89_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_89_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_89_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_9_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_9_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_9_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_90_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_90_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_90_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_90_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_91_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_91_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_91_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_91_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_92_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_92_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_92_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_92_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_93_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_93_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_93_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_93_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_94_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_94_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_94_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_94_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_95_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_95_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_95_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_95_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_96_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_96_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeForm_96_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeForm_96_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_1_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_1_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_10_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_10_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_10_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_10_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_11_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_11_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_11_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_11_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_12_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_12_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_12_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_12_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_13_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_13_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_13_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_13_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_14_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_14_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_14_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_14_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_15_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_15_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_15_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_15_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_16_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_16_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_16_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_16_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_17_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_17_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_17_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_17_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_18_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_18_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_18_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_18_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_19_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_19_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_19_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_19_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_2_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_2_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_3_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_3_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_4_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_4_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_5_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_5_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_6_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_6_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_6_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_7_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_7_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_7_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_8_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_8_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_8_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_9_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_9_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeOutInfoForm_9_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeOutInfoForm_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeResult_1_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeResult_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeResult_1_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeResult_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeResult_2_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeResult_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeResult_2_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeResult_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeResult_3_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeResult_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeResult_3_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeResult_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeResult_4_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeResult_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeResult_4_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeResult_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeResult_5_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeResult_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeResult_5_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeResult_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeResult_6_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeResult_6_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeResult_6_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeResult_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeResult_7_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeResult_7_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeResult_7_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeResult_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeResult_8_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeResult_8_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeResult_8_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeResult_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeResult_9_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeResult_9_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeResult_9_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeResult_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeResultCtrl_1_EN {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   類似したローカライズされた文字列を検索します。
        /// </summary>
        internal static string LoadEqualizeResultCtrl_1_JP {
            get {
                return ResourceManager.GetString("LoadEqualizeResultCtrl_1_JP", resourceCulture);
            }
        }
    }
}
