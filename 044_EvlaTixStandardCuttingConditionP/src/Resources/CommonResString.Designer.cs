namespace EvlaTix.StandardCuttingConditionPlugin.Resources {
    /// <summary>
    ///  Strongly-typed and parameterized string resources.
    /// </summary>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal class CommonResString {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal CommonResString() {
        }
        
        /// <summary>
        ///  Returns the cached ResourceManager instance used by this class.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("EvlaTix.StandardCuttingConditionPlugin.Resources.CommonResString", typeof(CommonResString).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///  Overrides the current thread's CurrentUICulture property for all
        ///  resource lookups using this strongly typed resource class.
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
        
        internal static string ApplyInfoEditForm_1_EN {
            get {
                return ResourceManager.GetString("ApplyInfoEditForm_1_EN", resourceCulture);
            }
        }
        
        internal static string ApplyInfoEditForm_1_JP {
            get {
                return ResourceManager.GetString("ApplyInfoEditForm_1_JP", resourceCulture);
            }
        }
        
        internal static string ApplyInfoEditForm_10_EN {
            get {
                return ResourceManager.GetString("ApplyInfoEditForm_10_EN", resourceCulture);
            }
        }
        
        internal static string ApplyInfoEditForm_10_JP {
            get {
                return ResourceManager.GetString("ApplyInfoEditForm_10_JP", resourceCulture);
            }
        }
        
        internal static string ApplyInfoEditForm_11_EN {
            get {
                return ResourceManager.GetString("ApplyInfoEditForm_11_EN", resourceCulture);
            }
        }
        
        internal static string ApplyInfoEditForm_11_JP {
            get {
                return ResourceManager.GetString("ApplyInfoEditForm_11_JP", resourceCulture);
            }
        }
        
        internal static string ApplyInfoEditForm_12_EN {
            get {
                return ResourceManager.GetString("ApplyInfoEditForm_12_EN", resourceCulture);
            }
        }
        
        internal static string ApplyInfoEditForm_12_JP {
            get {
                return ResourceManager.GetString("ApplyInfoEditForm_12_JP", resourceCulture);
            }
        }
        
        internal static string ApplyInfoEditForm_13_EN {
            get {
                return ResourceManager.GetString("ApplyInfoEditForm_13_EN", resourceCulture);
            }
        }
        
        internal static string ApplyInfoEditForm_13_JP {
            get {
                return ResourceManager.GetString("ApplyInfoEditForm_13_JP", resourceCulture);
            }
        }
        
        internal static string ApplyInfoEditForm_14_EN {
            get {
                return ResourceManager.GetString("ApplyInfoEditForm_14_EN", resourceCulture);
            }
        }
        
        internal static string ApplyInfoEditForm_14_JP {
            get {
                return ResourceManager.GetString("ApplyInfoEditForm_14_JP", resourceCulture);
            }
        }
        
        internal static string ApplyInfoEditForm_2_EN {
            get {
                return ResourceManager.GetString("ApplyInfoEditForm_2_EN", resourceCulture);
            }
        }
        
        internal static string ApplyInfoEditForm_2_JP {
            get {
                return ResourceManager.GetString("ApplyInfoEditForm_2_JP", resourceCulture);
            }
        }
        
        internal static string ApplyInfoEditForm_3_EN {
            get {
                return ResourceManager.GetString("ApplyInfoEditForm_3_EN", resourceCulture);
            }
        }
        
        internal static string ApplyInfoEditForm_3_JP {
            get {
                return ResourceManager.GetString("ApplyInfoEditForm_3_JP", resourceCulture);
            }
        }
        
        internal static string ApplyInfoEditForm_4_EN {
            get {
                return ResourceManager.GetString("ApplyInfoEditForm_4_EN", resourceCulture);
            }
        }
        
        internal static string ApplyInfoEditForm_4_JP {
            get {
                return ResourceManager.GetString("ApplyInfoEditForm_4_JP", resourceCulture);
            }
        }
        
        internal static string ApplyInfoEditForm_5_EN {
            get {
                return ResourceManager.GetString("ApplyInfoEditForm_5_EN", resourceCulture);
            }
        }
        
        internal static string ApplyInfoEditForm_5_JP {
            get {
                return ResourceManager.GetString("ApplyInfoEditForm_5_JP", resourceCulture);
            }
        }
        
        internal static string ApplyInfoEditForm_6_EN {
            get {
                return ResourceManager.GetString("ApplyInfoEditForm_6_EN", resourceCulture);
            }
        }
        
        internal static string ApplyInfoEditForm_6_JP {
            get {
                return ResourceManager.GetString("ApplyInfoEditForm_6_JP", resourceCulture);
            }
        }
        
        internal static string ApplyInfoEditForm_7_EN {
            get {
                return ResourceManager.GetString("ApplyInfoEditForm_7_EN", resourceCulture);
            }
        }
        
        internal static string ApplyInfoEditForm_7_JP {
            get {
                return ResourceManager.GetString("ApplyInfoEditForm_7_JP", resourceCulture);
            }
        }
        
        internal static string ApplyInfoEditForm_8_EN {
            get {
                return ResourceManager.GetString("ApplyInfoEditForm_8_EN", resourceCulture);
            }
        }
        
        internal static string ApplyInfoEditForm_8_JP {
            get {
                return ResourceManager.GetString("ApplyInfoEditForm_8_JP", resourceCulture);
            }
        }
        
        internal static string ApplyInfoEditForm_9_EN {
            get {
                return ResourceManager.GetString("ApplyInfoEditForm_9_EN", resourceCulture);
            }
        }
        
        internal static string ApplyInfoEditForm_9_JP {
            get {
                return ResourceManager.GetString("ApplyInfoEditForm_9_JP", resourceCulture);
            }
        }
        
        internal static string ConditionExcelSeq_1_EN {
            get {
                return ResourceManager.GetString("ConditionExcelSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string ConditionExcelSeq_1_JP {
            get {
                return ResourceManager.GetString("ConditionExcelSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string ConditionExcelSeq_3_EN {
            get {
                return ResourceManager.GetString("ConditionExcelSeq_3_EN", resourceCulture);
            }
        }
        
        internal static string ConditionExcelSeq_3_JP {
            get {
                return ResourceManager.GetString("ConditionExcelSeq_3_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionApplyForm_1_EN {
            get {
                return ResourceManager.GetString("CuttingConditionApplyForm_1_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionApplyForm_1_JP {
            get {
                return ResourceManager.GetString("CuttingConditionApplyForm_1_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionApplyForm_2_EN {
            get {
                return ResourceManager.GetString("CuttingConditionApplyForm_2_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionApplyForm_2_JP {
            get {
                return ResourceManager.GetString("CuttingConditionApplyForm_2_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionApplyForm_3_EN {
            get {
                return ResourceManager.GetString("CuttingConditionApplyForm_3_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionApplyForm_3_JP {
            get {
                return ResourceManager.GetString("CuttingConditionApplyForm_3_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionApplyForm_4_EN {
            get {
                return ResourceManager.GetString("CuttingConditionApplyForm_4_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionApplyForm_4_JP {
            get {
                return ResourceManager.GetString("CuttingConditionApplyForm_4_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionApplyForm_5_EN {
            get {
                return ResourceManager.GetString("CuttingConditionApplyForm_5_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionApplyForm_5_JP {
            get {
                return ResourceManager.GetString("CuttingConditionApplyForm_5_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionApplyForm_6_EN {
            get {
                return ResourceManager.GetString("CuttingConditionApplyForm_6_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionApplyForm_6_JP {
            get {
                return ResourceManager.GetString("CuttingConditionApplyForm_6_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionApplyForm_7_EN {
            get {
                return ResourceManager.GetString("CuttingConditionApplyForm_7_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionApplyForm_7_JP {
            get {
                return ResourceManager.GetString("CuttingConditionApplyForm_7_JP", resourceCulture);
            }
        }
        
        internal static string CuttingConditionApplyForm_8_EN {
            get {
                return ResourceManager.GetString("CuttingConditionApplyForm_8_EN", resourceCulture);
            }
        }
        
        internal static string CuttingConditionApplyForm_8_JP {
            get {
                return ResourceManager.GetString("CuttingConditionApplyForm_8_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCApplySeq_1_EN {
            get {
                return ResourceManager.GetString("StandardCCApplySeq_1_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCApplySeq_1_JP {
            get {
                return ResourceManager.GetString("StandardCCApplySeq_1_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCApplySeq_2_EN {
            get {
                return ResourceManager.GetString("StandardCCApplySeq_2_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCApplySeq_2_JP {
            get {
                return ResourceManager.GetString("StandardCCApplySeq_2_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_1_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_1_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_1_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_1_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_10_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_10_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_10_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_10_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_11_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_11_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_11_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_11_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_12_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_12_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_12_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_12_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_13_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_13_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_13_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_13_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_14_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_14_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_14_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_14_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_15_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_15_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_15_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_15_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_16_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_16_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_16_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_16_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_17_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_17_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_17_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_17_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_18_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_18_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_18_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_18_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_19_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_19_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_19_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_19_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_2_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_2_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_2_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_2_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_20_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_20_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_20_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_20_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_21_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_21_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_21_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_21_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_22_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_22_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_22_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_22_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_23_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_23_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_23_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_23_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_24_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_24_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_24_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_24_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_25_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_25_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_25_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_25_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_26_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_26_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_26_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_26_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_27_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_27_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_27_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_27_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_28_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_28_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_28_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_28_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_29_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_29_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_29_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_29_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_3_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_3_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_3_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_3_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_30_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_30_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_30_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_30_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_31_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_31_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_31_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_31_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_32_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_32_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_32_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_32_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_33_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_33_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_33_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_33_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_34_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_34_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_34_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_34_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_35_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_35_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_35_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_35_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_36_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_36_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_36_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_36_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_37_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_37_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_37_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_37_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_38_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_38_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_38_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_38_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_39_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_39_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_39_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_39_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_4_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_4_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_4_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_4_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_40_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_40_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_40_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_40_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_41_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_41_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_41_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_41_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_42_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_42_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_42_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_42_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_43_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_43_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_43_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_43_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_44_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_44_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_44_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_44_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_45_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_45_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_45_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_45_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_46_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_46_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_46_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_46_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_47_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_47_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_47_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_47_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_48_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_48_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_48_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_48_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_49_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_49_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_49_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_49_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_5_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_5_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_5_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_5_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_50_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_50_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_50_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_50_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_51_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_51_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_51_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_51_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_52_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_52_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_52_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_52_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_53_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_53_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_53_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_53_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_54_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_54_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_54_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_54_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_6_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_6_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_6_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_6_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_7_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_7_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_7_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_7_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_8_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_8_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_8_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_8_JP", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_9_EN {
            get {
                return ResourceManager.GetString("StandardCCEditForm_9_EN", resourceCulture);
            }
        }
        
        internal static string StandardCCEditForm_9_JP {
            get {
                return ResourceManager.GetString("StandardCCEditForm_9_JP", resourceCulture);
            }
        }
        
        internal static string StandardCuttingConditionSeq_1_EN {
            get {
                return ResourceManager.GetString("StandardCuttingConditionSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string StandardCuttingConditionSeq_1_JP {
            get {
                return ResourceManager.GetString("StandardCuttingConditionSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string StandardCuttingConditionSeq_2_EN {
            get {
                return ResourceManager.GetString("StandardCuttingConditionSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string StandardCuttingConditionSeq_2_JP {
            get {
                return ResourceManager.GetString("StandardCuttingConditionSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string StandardCuttingConditionSeq_3_EN {
            get {
                return ResourceManager.GetString("StandardCuttingConditionSeq_3_EN", resourceCulture);
            }
        }
        
        internal static string StandardCuttingConditionSeq_3_JP {
            get {
                return ResourceManager.GetString("StandardCuttingConditionSeq_3_JP", resourceCulture);
            }
        }
        
        internal static string StandardCuttingConditionSeq_4_EN {
            get {
                return ResourceManager.GetString("StandardCuttingConditionSeq_4_EN", resourceCulture);
            }
        }
        
        internal static string StandardCuttingConditionSeq_4_JP {
            get {
                return ResourceManager.GetString("StandardCuttingConditionSeq_4_JP", resourceCulture);
            }
        }
        
        internal static string StandardCuttingConditionSeq_5_EN {
            get {
                return ResourceManager.GetString("StandardCuttingConditionSeq_5_EN", resourceCulture);
            }
        }
        
        internal static string StandardCuttingConditionSeq_5_JP {
            get {
                return ResourceManager.GetString("StandardCuttingConditionSeq_5_JP", resourceCulture);
            }
        }
        
        internal static string ViewerPlugin_1_EN {
            get {
                return ResourceManager.GetString("ViewerPlugin_1_EN", resourceCulture);
            }
        }
        
        internal static string ViewerPlugin_1_JP {
            get {
                return ResourceManager.GetString("ViewerPlugin_1_JP", resourceCulture);
            }
        }
        
        internal static string ViewerPlugin_2_EN {
            get {
                return ResourceManager.GetString("ViewerPlugin_2_EN", resourceCulture);
            }
        }
        
        internal static string ViewerPlugin_2_JP {
            get {
                return ResourceManager.GetString("ViewerPlugin_2_JP", resourceCulture);
            }
        }
        
        internal static string ViewerPlugin_3_EN {
            get {
                return ResourceManager.GetString("ViewerPlugin_3_EN", resourceCulture);
            }
        }
        
        internal static string ViewerPlugin_3_JP {
            get {
                return ResourceManager.GetString("ViewerPlugin_3_JP", resourceCulture);
            }
        }
        
        internal static string ViewerPlugin_4_EN {
            get {
                return ResourceManager.GetString("ViewerPlugin_4_EN", resourceCulture);
            }
        }
        
        internal static string ViewerPlugin_4_JP {
            get {
                return ResourceManager.GetString("ViewerPlugin_4_JP", resourceCulture);
            }
        }
    }
}
