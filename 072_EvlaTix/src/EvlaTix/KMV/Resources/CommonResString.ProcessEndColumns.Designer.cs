namespace EvlaTix.KMV.Resources {
    internal partial class CommonResString {
        
        internal static string ProcessEndColumns_125_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_125_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_126_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_126_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_126_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_126_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_127_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_127_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_127_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_127_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_128_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_128_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_128_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_128_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_129_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_129_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_129_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_129_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_13_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_13_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_13_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_13_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_130_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_130_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_130_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_130_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_131_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_131_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_131_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_131_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_132_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_132_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_132_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_132_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_133_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_133_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_133_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_133_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_134_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_134_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_134_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_134_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_135_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_135_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_135_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_135_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_136_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_136_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_136_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_136_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_137_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_137_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_137_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_137_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_138_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_138_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_138_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_138_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_139_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_139_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_139_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_139_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_14_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_14_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_14_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_14_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_140_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_140_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_140_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_140_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_141_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_141_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_141_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_141_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_142_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_142_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_142_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_142_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_143_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_143_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_143_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_143_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_144_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_144_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_144_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_144_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_145_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_145_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_145_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_145_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_146_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_146_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_146_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_146_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_147_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_147_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_147_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_147_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_148_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_148_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_148_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_148_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_149_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_149_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_149_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_149_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_15_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_15_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_15_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_15_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_150_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_150_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_150_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_150_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_151_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_151_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_151_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_151_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_152_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_152_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_152_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_152_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_153_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_153_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_153_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_153_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_154_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_154_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_154_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_154_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_155_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_155_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_155_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_155_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_156_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_156_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_156_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_156_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_157_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_157_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_157_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_157_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_158_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_158_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_158_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_158_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_159_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_159_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_159_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_159_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_16_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_16_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_16_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_16_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_160_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_160_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_160_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_160_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_161_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_161_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_161_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_161_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_162_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_162_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_162_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_162_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_163_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_163_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_163_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_163_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_164_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_164_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_164_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_164_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_165_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_165_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_165_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_165_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_166_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_166_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_166_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_166_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_167_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_167_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_167_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_167_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_168_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_168_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_168_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_168_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_169_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_169_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_169_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_169_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_17_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_17_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_17_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_17_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_170_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_170_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_170_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_170_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_171_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_171_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_171_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_171_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_172_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_172_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_172_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_172_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_173_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_173_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_173_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_173_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_174_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_174_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_174_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_174_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_175_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_175_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_175_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_175_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_176_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_176_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_176_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_176_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_177_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_177_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_177_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_177_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_178_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_178_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_178_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_178_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_179_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_179_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_179_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_179_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_18_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_18_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_18_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_18_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_180_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_180_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_180_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_180_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_181_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_181_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_181_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_181_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_182_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_182_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_182_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_182_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_183_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_183_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_183_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_183_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_184_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_184_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_184_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_184_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_19_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_19_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_19_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_19_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_2_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_2_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_2_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_2_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_20_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_20_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_20_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_20_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_21_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_21_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_21_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_21_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_22_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_22_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_22_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_22_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_23_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_23_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_23_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_23_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_24_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_24_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_24_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_24_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_25_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_25_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_25_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_25_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_26_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_26_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_26_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_26_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_27_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_27_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_27_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_27_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_28_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_28_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_28_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_28_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_29_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_29_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_29_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_29_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_3_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_3_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_3_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_3_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_30_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_30_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_30_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_30_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_31_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_31_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_31_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_31_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_32_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_32_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_32_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_32_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_33_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_33_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_33_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_33_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_34_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_34_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_34_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_34_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_35_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_35_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_35_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_35_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_36_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_36_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_36_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_36_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_37_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_37_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_37_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_37_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_38_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_38_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_38_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_38_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_39_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_39_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_39_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_39_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_4_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_4_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_4_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_4_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_40_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_40_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_40_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_40_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_41_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_41_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_41_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_41_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_42_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_42_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_42_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_42_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_43_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_43_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_43_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_43_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_44_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_44_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_44_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_44_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_45_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_45_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_45_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_45_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_46_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_46_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_46_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_46_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_47_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_47_EN", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_47_JP {
            get {
                return ResourceManager.GetString("ProcessEndColumns_47_JP", resourceCulture);
            }
        }
        
        internal static string ProcessEndColumns_48_EN {
            get {
                return ResourceManager.GetString("ProcessEndColumns_48_EN", resourceCulture);
            }
        }
    }
}
