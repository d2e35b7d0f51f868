namespace EvlaTix.WelderAbnormalAndonPlugin.Resources {
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal class CommonResString {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal CommonResString() {
        }
        
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("EvlaTix.WelderAbnormalAndonPlugin.Resources.CommonResString", typeof(CommonResString).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }
        
        internal static string AbnormalDelConfigForm_1_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_1_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_1_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_1_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_10_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_10_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_10_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_10_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_11_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_11_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_11_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_11_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_12_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_12_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_12_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_12_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_13_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_13_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_13_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_13_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_14_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_14_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_14_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_14_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_15_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_15_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_15_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_15_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_16_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_16_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_16_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_16_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_17_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_17_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_17_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_17_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_18_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_18_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_18_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_18_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_19_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_19_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_19_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_19_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_2_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_2_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_2_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_2_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_20_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_20_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_20_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_20_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_21_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_21_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_21_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_21_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_22_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_22_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_22_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_22_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_23_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_23_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_23_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_23_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_24_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_24_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_24_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_24_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_25_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_25_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_25_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_25_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_26_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_26_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_26_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_26_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_27_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_27_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_27_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_27_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_28_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_28_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_28_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_28_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_29_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_29_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_29_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_29_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_3_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_3_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_3_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_3_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_30_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_30_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_30_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_30_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_31_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_31_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_31_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_31_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_32_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_32_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_32_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_32_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_4_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_4_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_4_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_4_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_5_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_5_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_5_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_5_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_6_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_6_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_6_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_6_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_7_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_7_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_7_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_7_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_8_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_8_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_8_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_8_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_9_EN {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_9_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDelConfigForm_9_JP {
            get {
                return ResourceManager.GetString("AbnormalDelConfigForm_9_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDetConfigEditForm_1_EN {
            get {
                return ResourceManager.GetString("AbnormalDetConfigEditForm_1_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDetConfigEditForm_1_JP {
            get {
                return ResourceManager.GetString("AbnormalDetConfigEditForm_1_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDetConfigEditForm_10_EN {
            get {
                return ResourceManager.GetString("AbnormalDetConfigEditForm_10_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDetConfigEditForm_10_JP {
            get {
                return ResourceManager.GetString("AbnormalDetConfigEditForm_10_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDetConfigEditForm_11_EN {
            get {
                return ResourceManager.GetString("AbnormalDetConfigEditForm_11_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDetConfigEditForm_11_JP {
            get {
                return ResourceManager.GetString("AbnormalDetConfigEditForm_11_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDetConfigEditForm_12_EN {
            get {
                return ResourceManager.GetString("AbnormalDetConfigEditForm_12_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDetConfigEditForm_12_JP {
            get {
                return ResourceManager.GetString("AbnormalDetConfigEditForm_12_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDetConfigEditForm_13_EN {
            get {
                return ResourceManager.GetString("AbnormalDetConfigEditForm_13_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDetConfigEditForm_13_JP {
            get {
                return ResourceManager.GetString("AbnormalDetConfigEditForm_13_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDetConfigEditForm_2_EN {
            get {
                return ResourceManager.GetString("AbnormalDetConfigEditForm_2_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDetConfigEditForm_2_JP {
            get {
                return ResourceManager.GetString("AbnormalDetConfigEditForm_2_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDetConfigEditForm_3_EN {
            get {
                return ResourceManager.GetString("AbnormalDetConfigEditForm_3_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDetConfigEditForm_3_JP {
            get {
                return ResourceManager.GetString("AbnormalDetConfigEditForm_3_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDetConfigEditForm_4_EN {
            get {
                return ResourceManager.GetString("AbnormalDetConfigEditForm_4_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDetConfigEditForm_4_JP {
            get {
                return ResourceManager.GetString("AbnormalDetConfigEditForm_4_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDetConfigEditForm_5_EN {
            get {
                return ResourceManager.GetString("AbnormalDetConfigEditForm_5_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDetConfigEditForm_5_JP {
            get {
                return ResourceManager.GetString("AbnormalDetConfigEditForm_5_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDetConfigEditForm_6_EN {
            get {
                return ResourceManager.GetString("AbnormalDetConfigEditForm_6_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDetConfigEditForm_6_JP {
            get {
                return ResourceManager.GetString("AbnormalDetConfigEditForm_6_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDetConfigEditForm_7_EN {
            get {
                return ResourceManager.GetString("AbnormalDetConfigEditForm_7_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDetConfigEditForm_7_JP {
            get {
                return ResourceManager.GetString("AbnormalDetConfigEditForm_7_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDetConfigEditForm_8_EN {
            get {
                return ResourceManager.GetString("AbnormalDetConfigEditForm_8_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDetConfigEditForm_8_JP {
            get {
                return ResourceManager.GetString("AbnormalDetConfigEditForm_8_JP", resourceCulture);
            }
        }
        
        internal static string AbnormalDetConfigEditForm_9_EN {
            get {
                return ResourceManager.GetString("AbnormalDetConfigEditForm_9_EN", resourceCulture);
            }
        }
        
        internal static string AbnormalDetConfigEditForm_9_JP {
            get {
                return ResourceManager.GetString("AbnormalDetConfigEditForm_9_JP", resourceCulture);
            }
        }
        
        internal static string AndonConfigEditCtrl_1_EN {
            get {
                return ResourceManager.GetString("AndonConfigEditCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string AndonConfigEditCtrl_1_JP {
            get {
                return ResourceManager.GetString("AndonConfigEditCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string AndonConfigEditCtrl_2_EN {
            get {
                return ResourceManager.GetString("AndonConfigEditCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string AndonConfigEditCtrl_2_JP {
            get {
                return ResourceManager.GetString("AndonConfigEditCtrl_2_JP", resourceCulture);
            }
        }
        
        internal static string AndonConfigEditCtrl_3_EN {
            get {
                return ResourceManager.GetString("AndonConfigEditCtrl_3_EN", resourceCulture);
            }
        }
        
        internal static string AndonConfigEditCtrl_3_JP {
            get {
                return ResourceManager.GetString("AndonConfigEditCtrl_3_JP", resourceCulture);
            }
        }
        
        internal static string AndonConfigEditCtrl_4_EN {
            get {
                return ResourceManager.GetString("AndonConfigEditCtrl_4_EN", resourceCulture);
            }
        }
        
        internal static string AndonConfigEditCtrl_4_JP {
            get {
                return ResourceManager.GetString("AndonConfigEditCtrl_4_JP", resourceCulture);
            }
        }
        
        internal static string AndonConfigEditCtrl_5_EN {
            get {
                return ResourceManager.GetString("AndonConfigEditCtrl_5_EN", resourceCulture);
            }
        }
        
        internal static string AndonConfigEditCtrl_5_JP {
            get {
                return ResourceManager.GetString("AndonConfigEditCtrl_5_JP", resourceCulture);
            }
        }
        
        internal static string AndonConfigForm_1_EN {
            get {
                return ResourceManager.GetString("AndonConfigForm_1_EN", resourceCulture);
            }
        }
        
        internal static string AndonConfigForm_1_JP {
            get {
                return ResourceManager.GetString("AndonConfigForm_1_JP", resourceCulture);
            }
        }
        
        internal static string AndonConfigForm_2_EN {
            get {
                return ResourceManager.GetString("AndonConfigForm_2_EN", resourceCulture);
            }
        }
        
        internal static string AndonConfigForm_2_JP {
            get {
                return ResourceManager.GetString("AndonConfigForm_2_JP", resourceCulture);
            }
        }
        
        internal static string AndonConfigForm_3_EN {
            get {
                return ResourceManager.GetString("AndonConfigForm_3_EN", resourceCulture);
            }
        }
        
        internal static string AndonConfigForm_3_JP {
            get {
                return ResourceManager.GetString("AndonConfigForm_3_JP", resourceCulture);
            }
        }
        
        internal static string AndonConfigForm_4_EN {
            get {
                return ResourceManager.GetString("AndonConfigForm_4_EN", resourceCulture);
            }
        }
        
        internal static string AndonConfigForm_4_JP {
            get {
                return ResourceManager.GetString("AndonConfigForm_4_JP", resourceCulture);
            }
        }
        
        internal static string AndonConfigValueEditCtrl_1_EN {
            get {
                return ResourceManager.GetString("AndonConfigValueEditCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string AndonConfigValueEditCtrl_1_JP {
            get {
                return ResourceManager.GetString("AndonConfigValueEditCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string AndonForm_1_EN {
            get {
                return ResourceManager.GetString("AndonForm_1_EN", resourceCulture);
            }
        }
        
        internal static string AndonForm_1_JP {
            get {
                return ResourceManager.GetString("AndonForm_1_JP", resourceCulture);
            }
        }
        
        internal static string AndonForm_10_EN {
            get {
                return ResourceManager.GetString("AndonForm_10_EN", resourceCulture);
            }
        }
        
        internal static string AndonForm_10_JP {
            get {
                return ResourceManager.GetString("AndonForm_10_JP", resourceCulture);
            }
        }
        
        internal static string AndonForm_11_EN {
            get {
                return ResourceManager.GetString("AndonForm_11_EN", resourceCulture);
            }
        }
        
        internal static string AndonForm_11_JP {
            get {
                return ResourceManager.GetString("AndonForm_11_JP", resourceCulture);
            }
        }
        
        internal static string AndonForm_12_EN {
            get {
                return ResourceManager.GetString("AndonForm_12_EN", resourceCulture);
            }
        }
        
        internal static string AndonForm_12_JP {
            get {
                return ResourceManager.GetString("AndonForm_12_JP", resourceCulture);
            }
        }
        
        internal static string AndonForm_13_EN {
            get {
                return ResourceManager.GetString("AndonForm_13_EN", resourceCulture);
            }
        }
        
        internal static string AndonForm_13_JP {
            get {
                return ResourceManager.GetString("AndonForm_13_JP", resourceCulture);
            }
        }
        
        internal static string AndonForm_14_EN {
            get {
                return ResourceManager.GetString("AndonForm_14_EN", resourceCulture);
            }
        }
        
        internal static string AndonForm_14_JP {
            get {
                return ResourceManager.GetString("AndonForm_14_JP", resourceCulture);
            }
        }
        
        internal static string AndonForm_15_EN {
            get {
                return ResourceManager.GetString("AndonForm_15_EN", resourceCulture);
            }
        }
        
        internal static string AndonForm_15_JP {
            get {
                return ResourceManager.GetString("AndonForm_15_JP", resourceCulture);
            }
        }
        
        internal static string AndonForm_16_EN {
            get {
                return ResourceManager.GetString("AndonForm_16_EN", resourceCulture);
            }
        }
        
        internal static string AndonForm_16_JP {
            get {
                return ResourceManager.GetString("AndonForm_16_JP", resourceCulture);
            }
        }
        
        internal static string AndonForm_17_EN {
            get {
                return ResourceManager.GetString("AndonForm_17_EN", resourceCulture);
            }
        }
        
        internal static string AndonForm_17_JP {
            get {
                return ResourceManager.GetString("AndonForm_17_JP", resourceCulture);
            }
        }
        
        internal static string AndonForm_18_EN {
            get {
                return ResourceManager.GetString("AndonForm_18_EN", resourceCulture);
            }
        }
        
        internal static string AndonForm_18_JP {
            get {
                return ResourceManager.GetString("AndonForm_18_JP", resourceCulture);
            }
        }
        
        internal static string AndonForm_19_EN {
            get {
                return ResourceManager.GetString("AndonForm_19_EN", resourceCulture);
            }
        }
        
        internal static string AndonForm_19_JP {
            get {
                return ResourceManager.GetString("AndonForm_19_JP", resourceCulture);
            }
        }
        
        internal static string AndonForm_2_EN {
            get {
                return ResourceManager.GetString("AndonForm_2_EN", resourceCulture);
            }
        }
        
        internal static string AndonForm_2_JP {
            get {
                return ResourceManager.GetString("AndonForm_2_JP", resourceCulture);
            }
        }
        
        internal static string AndonForm_20_EN {
            get {
                return ResourceManager.GetString("AndonForm_20_EN", resourceCulture);
            }
        }
        
        internal static string AndonForm_20_JP {
            get {
                return ResourceManager.GetString("AndonForm_20_JP", resourceCulture);
            }
        }
        
        internal static string AndonForm_21_EN {
            get {
                return ResourceManager.GetString("AndonForm_21_EN", resourceCulture);
            }
        }
        
        internal static string AndonForm_21_JP {
            get {
                return ResourceManager.GetString("AndonForm_21_JP", resourceCulture);
            }
        }
        
        internal static string AndonForm_22_EN {
            get {
                return ResourceManager.GetString("AndonForm_22_EN", resourceCulture);
            }
        }
        
        internal static string AndonForm_22_JP {
            get {
                return ResourceManager.GetString("AndonForm_22_JP", resourceCulture);
            }
        }
        
        internal static string AndonForm_23_EN {
            get {
                return ResourceManager.GetString("AndonForm_23_EN", resourceCulture);
            }
        }
        
        internal static string AndonForm_23_JP {
            get {
                return ResourceManager.GetString("AndonForm_23_JP", resourceCulture);
            }
        }
        
        internal static string AndonForm_3_EN {
            get {
                return ResourceManager.GetString("AndonForm_3_EN", resourceCulture);
            }
        }
        
        internal static string AndonForm_3_JP {
            get {
                return ResourceManager.GetString("AndonForm_3_JP", resourceCulture);
            }
        }
        
        internal static string AndonForm_4_EN {
            get {
                return ResourceManager.GetString("AndonForm_4_EN", resourceCulture);
            }
        }
        
        internal static string AndonForm_4_JP {
            get {
                return ResourceManager.GetString("AndonForm_4_JP", resourceCulture);
            }
        }
        
        internal static string AndonForm_5_EN {
            get {
                return ResourceManager.GetString("AndonForm_5_EN", resourceCulture);
            }
        }
        
        internal static string AndonForm_5_JP {
            get {
                return ResourceManager.GetString("AndonForm_5_JP", resourceCulture);
            }
        }
        
        internal static string AndonForm_6_EN {
            get {
                return ResourceManager.GetString("AndonForm_6_EN", resourceCulture);
            }
        }
        
        internal static string AndonForm_6_JP {
            get {
                return ResourceManager.GetString("AndonForm_6_JP", resourceCulture);
            }
        }
        
        internal static string AndonForm_7_EN {
            get {
                return ResourceManager.GetString("AndonForm_7_EN", resourceCulture);
            }
        }
        
        internal static string AndonForm_7_JP {
            get {
                return ResourceManager.GetString("AndonForm_7_JP", resourceCulture);
            }
        }
        
        internal static string AndonForm_8_EN {
            get {
                return ResourceManager.GetString("AndonForm_8_EN", resourceCulture);
            }
        }
        
        internal static string AndonForm_8_JP {
            get {
                return ResourceManager.GetString("AndonForm_8_JP", resourceCulture);
            }
        }
        
        internal static string AndonForm_9_EN {
            get {
                return ResourceManager.GetString("AndonForm_9_EN", resourceCulture);
            }
        }
        
        internal static string AndonForm_9_JP {
            get {
                return ResourceManager.GetString("AndonForm_9_JP", resourceCulture);
            }
        }
        
        internal static string AndonSeq_1_EN {
            get {
                return ResourceManager.GetString("AndonSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string AndonSeq_1_JP {
            get {
                return ResourceManager.GetString("AndonSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string AndonSeq_2_EN {
            get {
                return ResourceManager.GetString("AndonSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string AndonSeq_2_JP {
            get {
                return ResourceManager.GetString("AndonSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string AndonSeq_3_EN {
            get {
                return ResourceManager.GetString("AndonSeq_3_EN", resourceCulture);
            }
        }
        
        internal static string AndonSeq_3_JP {
            get {
                return ResourceManager.GetString("AndonSeq_3_JP", resourceCulture);
            }
        }
        
        internal static string AndonSeq_4_EN {
            get {
                return ResourceManager.GetString("AndonSeq_4_EN", resourceCulture);
            }
        }
        
        internal static string AndonSeq_4_JP {
            get {
                return ResourceManager.GetString("AndonSeq_4_JP", resourceCulture);
            }
        }
        
        internal static string AndonSeq_5_EN {
            get {
                return ResourceManager.GetString("AndonSeq_5_EN", resourceCulture);
            }
        }
        
        internal static string AndonSeq_5_JP {
            get {
                return ResourceManager.GetString("AndonSeq_5_JP", resourceCulture);
            }
        }
        
        internal static string AndonSeq_6_EN {
            get {
                return ResourceManager.GetString("AndonSeq_6_EN", resourceCulture);
            }
        }
        
        internal static string AndonSeq_6_JP {
            get {
                return ResourceManager.GetString("AndonSeq_6_JP", resourceCulture);
            }
        }
        
        internal static string GraphVariableValueType_1_EN {
            get {
                return ResourceManager.GetString("GraphVariableValueType_1_EN", resourceCulture);
            }
        }
        
        internal static string GraphVariableValueType_1_JP {
            get {
                return ResourceManager.GetString("GraphVariableValueType_1_JP", resourceCulture);
            }
        }
        
        internal static string GraphVariableValueType_2_EN {
            get {
                return ResourceManager.GetString("GraphVariableValueType_2_EN", resourceCulture);
            }
        }
        
        internal static string GraphVariableValueType_2_JP {
            get {
                return ResourceManager.GetString("GraphVariableValueType_2_JP", resourceCulture);
            }
        }
        
        internal static string GraphVariableValueType_3_EN {
            get {
                return ResourceManager.GetString("GraphVariableValueType_3_EN", resourceCulture);
            }
        }
        
        internal static string GraphVariableValueType_3_JP {
            get {
                return ResourceManager.GetString("GraphVariableValueType_3_JP", resourceCulture);
            }
        }
        
        internal static string GraphVariableValueType_4_EN {
            get {
                return ResourceManager.GetString("GraphVariableValueType_4_EN", resourceCulture);
            }
        }
        
        internal static string GraphVariableValueType_4_JP {
            get {
                return ResourceManager.GetString("GraphVariableValueType_4_JP", resourceCulture);
            }
        }
        
        internal static string GraphVariableValueType_5_EN {
            get {
                return ResourceManager.GetString("GraphVariableValueType_5_EN", resourceCulture);
            }
        }
        
        internal static string GraphVariableValueType_5_JP {
            get {
                return ResourceManager.GetString("GraphVariableValueType_5_JP", resourceCulture);
            }
        }
        
        internal static string McStatusListCtrl_1_EN {
            get {
                return ResourceManager.GetString("McStatusListCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string McStatusListCtrl_1_JP {
            get {
                return ResourceManager.GetString("McStatusListCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string McStatusListCtrl_2_EN {
            get {
                return ResourceManager.GetString("McStatusListCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string McStatusListCtrl_2_JP {
            get {
                return ResourceManager.GetString("McStatusListCtrl_2_JP", resourceCulture);
            }
        }
        
        internal static string McStatusListCtrl_3_EN {
            get {
                return ResourceManager.GetString("McStatusListCtrl_3_EN", resourceCulture);
            }
        }
        
        internal static string McStatusListCtrl_3_JP {
            get {
                return ResourceManager.GetString("McStatusListCtrl_3_JP", resourceCulture);
            }
        }
        
        internal static string McStatusListCtrl_4_EN {
            get {
                return ResourceManager.GetString("McStatusListCtrl_4_EN", resourceCulture);
            }
        }
        
        internal static string McStatusListCtrl_4_JP {
            get {
                return ResourceManager.GetString("McStatusListCtrl_4_JP", resourceCulture);
            }
        }
        
        internal static string McStatusListCtrl_5_EN {
            get {
                return ResourceManager.GetString("McStatusListCtrl_5_EN", resourceCulture);
            }
        }
        
        internal static string McStatusListCtrl_5_JP {
            get {
                return ResourceManager.GetString("McStatusListCtrl_5_JP", resourceCulture);
            }
        }
        
        internal static string McStatusListCtrl_6_EN {
            get {
                return ResourceManager.GetString("McStatusListCtrl_6_EN", resourceCulture);
            }
        }
        
        internal static string McStatusListCtrl_6_JP {
            get {
                return ResourceManager.GetString("McStatusListCtrl_6_JP", resourceCulture);
            }
        }
        
        internal static string McStatusListCtrl_7_EN {
            get {
                return ResourceManager.GetString("McStatusListCtrl_7_EN", resourceCulture);
            }
        }
        
        internal static string McStatusListCtrl_7_JP {
            get {
                return ResourceManager.GetString("McStatusListCtrl_7_JP", resourceCulture);
            }
        }
        
        internal static string McStatusListCtrl_8_EN {
            get {
                return ResourceManager.GetString("McStatusListCtrl_8_EN", resourceCulture);
            }
        }
        
        internal static string McStatusListCtrl_8_JP {
            get {
                return ResourceManager.GetString("McStatusListCtrl_8_JP", resourceCulture);
            }
        }
        
        internal static string McStatusListCtrl_9_EN {
            get {
                return ResourceManager.GetString("McStatusListCtrl_9_EN", resourceCulture);
            }
        }
        
        internal static string McStatusListCtrl_9_JP {
            get {
                return ResourceManager.GetString("McStatusListCtrl_9_JP", resourceCulture);
            }
        }
        
        internal static string ValueGraphCtrl_1_EN {
            get {
                return ResourceManager.GetString("ValueGraphCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string ValueGraphCtrl_1_JP {
            get {
                return ResourceManager.GetString("ValueGraphCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string ValueGraphCtrl_2_EN {
            get {
                return ResourceManager.GetString("ValueGraphCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string ValueGraphCtrl_2_JP {
            get {
                return ResourceManager.GetString("ValueGraphCtrl_2_JP", resourceCulture);
            }
        }
        
        internal static string ValueGraphCtrl_3_EN {
            get {
                return ResourceManager.GetString("ValueGraphCtrl_3_EN", resourceCulture);
            }
        }
        
        internal static string ValueGraphCtrl_3_JP {
            get {
                return ResourceManager.GetString("ValueGraphCtrl_3_JP", resourceCulture);
            }
        }
        
        internal static string ValueGraphCtrl_4_EN {
            get {
                return ResourceManager.GetString("ValueGraphCtrl_4_EN", resourceCulture);
            }
        }
        
        internal static string ValueGraphCtrl_4_JP {
            get {
                return ResourceManager.GetString("ValueGraphCtrl_4_JP", resourceCulture);
            }
        }
        
        internal static string ValueGraphCtrl_5_EN {
            get {
                return ResourceManager.GetString("ValueGraphCtrl_5_EN", resourceCulture);
            }
        }
        
        internal static string ValueGraphCtrl_5_JP {
            get {
                return ResourceManager.GetString("ValueGraphCtrl_5_JP", resourceCulture);
            }
        }
        
        internal static string ValueGraphCtrl_6_EN {
            get {
                return ResourceManager.GetString("ValueGraphCtrl_6_EN", resourceCulture);
            }
        }
        
        internal static string ValueGraphCtrl_6_JP {
            get {
                return ResourceManager.GetString("ValueGraphCtrl_6_JP", resourceCulture);
            }
        }
        
        internal static string ValueGraphCtrl_7_EN {
            get {
                return ResourceManager.GetString("ValueGraphCtrl_7_EN", resourceCulture);
            }
        }
        
        internal static string ValueGraphCtrl_7_JP {
            get {
                return ResourceManager.GetString("ValueGraphCtrl_7_JP", resourceCulture);
            }
        }
        
        internal static string ValueGraphCtrl_8_EN {
            get {
                return ResourceManager.GetString("ValueGraphCtrl_8_EN", resourceCulture);
            }
        }
        
        internal static string ValueGraphCtrl_8_JP {
            get {
                return ResourceManager.GetString("ValueGraphCtrl_8_JP", resourceCulture);
            }
        }
        
        internal static string ValueGraphCtrl_9_EN {
            get {
                return ResourceManager.GetString("ValueGraphCtrl_9_EN", resourceCulture);
            }
        }
        
        internal static string ValueGraphCtrl_9_JP {
            get {
                return ResourceManager.GetString("ValueGraphCtrl_9_JP", resourceCulture);
            }
        }
        
        internal static string ValueGraphsCtrl_1_EN {
            get {
                return ResourceManager.GetString("ValueGraphsCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string ValueGraphsCtrl_1_JP {
            get {
                return ResourceManager.GetString("ValueGraphsCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string ValueGraphsCtrl_2_EN {
            get {
                return ResourceManager.GetString("ValueGraphsCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string ValueGraphsCtrl_2_JP {
            get {
                return ResourceManager.GetString("ValueGraphsCtrl_2_JP", resourceCulture);
            }
        }
        
        internal static string ValueGraphsCtrl_3_EN {
            get {
                return ResourceManager.GetString("ValueGraphsCtrl_3_EN", resourceCulture);
            }
        }
        
        internal static string ValueGraphsCtrl_3_JP {
            get {
                return ResourceManager.GetString("ValueGraphsCtrl_3_JP", resourceCulture);
            }
        }
        
        internal static string ValueGraphsCtrl_4_EN {
            get {
                return ResourceManager.GetString("ValueGraphsCtrl_4_EN", resourceCulture);
            }
        }
        
        internal static string ValueGraphsCtrl_4_JP {
            get {
                return ResourceManager.GetString("ValueGraphsCtrl_4_JP", resourceCulture);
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
