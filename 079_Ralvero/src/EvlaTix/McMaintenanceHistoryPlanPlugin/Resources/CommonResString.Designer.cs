namespace EvlaTix.McMaintenanceHistoryPlanPlugin.Resources {
    /// <summary>
    ///   کلاس ریسورس ساخته شده به گونه‌ای که به مدیریت ریسورس دسترسی داشته باشد، و غیره.
    /// این کلاس مستقیما از طریق ابزاری مانند ResGen یا Visual Studio به دست می‌آید.
    /// برای افزودن و یا گرداندن یک عضو، فایل .ResX خود را ویرایش و سپس ResGen را
    /// دوباره اجرا نمایید و یا پروژه Visual Studio خود را مجدد بسازید.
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
        ///   حافظه نهان مدیر منبع بازگشتی به وسیله این کلاس.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("EvlaTix.McMaintenanceHistoryPlanPlugin.Resources.CommonRe" +
                            "sString", typeof(CommonResString).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   برای چشم پوشی از ویژگی CurrentUICulture Thread برای تمام
        ///   جستجوهای منبع با استفاده از این کلاس منبع بسته، را باطل می‌کند.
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
        
        internal static string _MaintenanceHistoryPlan_EN {
            get {
                return ResourceManager.GetString("_MaintenanceHistoryPlan_EN", resourceCulture);
            }
        }
        
        internal static string _MaintenanceHistoryPlan_JP {
            get {
                return ResourceManager.GetString("_MaintenanceHistoryPlan_JP", resourceCulture);
            }
        }
        
        internal static string _UpdatingDisplay_EN {
            get {
                return ResourceManager.GetString("_UpdatingDisplay_EN", resourceCulture);
            }
        }
        
        internal static string _UpdatingDisplay_JP {
            get {
                return ResourceManager.GetString("_UpdatingDisplay_JP", resourceCulture);
            }
        }
        
        internal static string DataSeq_1_EN {
            get {
                return ResourceManager.GetString("DataSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string DataSeq_1_JP {
            get {
                return ResourceManager.GetString("DataSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string DataSeq_2_EN {
            get {
                return ResourceManager.GetString("DataSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string DataSeq_2_JP {
            get {
                return ResourceManager.GetString("DataSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string HistoryPlanCalendarCtrl_1_EN {
            get {
                return ResourceManager.GetString("HistoryPlanCalendarCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string HistoryPlanCalendarCtrl_1_JP {
            get {
                return ResourceManager.GetString("HistoryPlanCalendarCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string HistoryPlanCalendarCtrl_2_EN {
            get {
                return ResourceManager.GetString("HistoryPlanCalendarCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string HistoryPlanCalendarCtrl_2_JP {
            get {
                return ResourceManager.GetString("HistoryPlanCalendarCtrl_2_JP", resourceCulture);
            }
        }
        
        internal static string HistoryPlanCalendarCtrl_3_EN {
            get {
                return ResourceManager.GetString("HistoryPlanCalendarCtrl_3_EN", resourceCulture);
            }
        }
        
        internal static string HistoryPlanCalendarCtrl_3_JP {
            get {
                return ResourceManager.GetString("HistoryPlanCalendarCtrl_3_JP", resourceCulture);
            }
        }
        
        internal static string HistoryPlanCalendarCtrl_4_EN {
            get {
                return ResourceManager.GetString("HistoryPlanCalendarCtrl_4_EN", resourceCulture);
            }
        }
        
        internal static string HistoryPlanCalendarCtrl_4_JP {
            get {
                return ResourceManager.GetString("HistoryPlanCalendarCtrl_4_JP", resourceCulture);
            }
        }
        
        internal static string HistoryPlanCalendarCtrl_5_EN {
            get {
                return ResourceManager.GetString("HistoryPlanCalendarCtrl_5_EN", resourceCulture);
            }
        }
        
        internal static string HistoryPlanCalendarCtrl_5_JP {
            get {
                return ResourceManager.GetString("HistoryPlanCalendarCtrl_5_JP", resourceCulture);
            }
        }
        
        internal static string HistoryPlanCalendarCtrl_6_EN {
            get {
                return ResourceManager.GetString("HistoryPlanCalendarCtrl_6_EN", resourceCulture);
            }
        }
        
        internal static string HistoryPlanCalendarCtrl_6_JP {
            get {
                return ResourceManager.GetString("HistoryPlanCalendarCtrl_6_JP", resourceCulture);
            }
        }
        
        internal static string HistoryPlanControlType_1_EN {
            get {
                return ResourceManager.GetString("HistoryPlanControlType_1_EN", resourceCulture);
            }
        }
        
        internal static string HistoryPlanControlType_1_JP {
            get {
                return ResourceManager.GetString("HistoryPlanControlType_1_JP", resourceCulture);
            }
        }
        
        internal static string HistoryPlanControlType_2_EN {
            get {
                return ResourceManager.GetString("HistoryPlanControlType_2_EN", resourceCulture);
            }
        }
        
        internal static string HistoryPlanControlType_2_JP {
            get {
                return ResourceManager.GetString("HistoryPlanControlType_2_JP", resourceCulture);
            }
        }
        
        internal static string HistoryPlanTableCtrl_1_EN {
            get {
                return ResourceManager.GetString("HistoryPlanTableCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string HistoryPlanTableCtrl_1_JP {
            get {
                return ResourceManager.GetString("HistoryPlanTableCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string LaunchState_1_EN {
            get {
                return ResourceManager.GetString("LaunchState_1_EN", resourceCulture);
            }
        }
        
        internal static string LaunchState_1_JP {
            get {
                return ResourceManager.GetString("LaunchState_1_JP", resourceCulture);
            }
        }
        
        internal static string LaunchState_2_EN {
            get {
                return ResourceManager.GetString("LaunchState_2_EN", resourceCulture);
            }
        }
        
        internal static string LaunchState_2_JP {
            get {
                return ResourceManager.GetString("LaunchState_2_JP", resourceCulture);
            }
        }
        
        internal static string LaunchState_3_EN {
            get {
                return ResourceManager.GetString("LaunchState_3_EN", resourceCulture);
            }
        }
        
        internal static string LaunchState_3_JP {
            get {
                return ResourceManager.GetString("LaunchState_3_JP", resourceCulture);
            }
        }
        
        internal static string LaunchState_4_EN {
            get {
                return ResourceManager.GetString("LaunchState_4_EN", resourceCulture);
            }
        }
        
        internal static string LaunchState_4_JP {
            get {
                return ResourceManager.GetString("LaunchState_4_JP", resourceCulture);
            }
        }
        
        internal static string LaunchState_5_EN {
            get {
                return ResourceManager.GetString("LaunchState_5_EN", resourceCulture);
            }
        }
        
        internal static string LaunchState_5_JP {
            get {
                return ResourceManager.GetString("LaunchState_5_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_1_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_1_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_1_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_1_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_10_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_10_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_10_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_10_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_11_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_11_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_11_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_11_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_12_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_12_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_12_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_12_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_13_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_13_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_13_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_13_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_14_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_14_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_14_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_14_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_15_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_15_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_15_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_15_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_16_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_16_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_16_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_16_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_17_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_17_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_17_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_17_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_18_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_18_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_18_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_18_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_19_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_19_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_19_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_19_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_2_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_2_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_2_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_2_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_20_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_20_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_20_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_20_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_21_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_21_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_21_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_21_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_22_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_22_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_22_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_22_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_23_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_23_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_23_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_23_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_24_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_24_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_24_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_24_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_25_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_25_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_25_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_25_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_26_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_26_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_26_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_26_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_27_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_27_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_27_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_27_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_3_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_3_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_3_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_3_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_4_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_4_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_4_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_4_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_5_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_5_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_5_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_5_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_6_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_6_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_6_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_6_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_7_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_7_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_7_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_7_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_8_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_8_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_8_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_8_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_9_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_9_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryDataColumnsBase_9_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryDataColumnsBase_9_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanForm_1_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanForm_1_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanForm_1_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanForm_1_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanForm_10_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanForm_10_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanForm_10_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanForm_10_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanForm_11_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanForm_11_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanForm_11_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanForm_11_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanForm_12_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanForm_12_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanForm_12_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanForm_12_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanForm_13_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanForm_13_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanForm_13_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanForm_13_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanForm_14_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanForm_14_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanForm_14_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanForm_14_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanForm_15_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanForm_15_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanForm_15_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanForm_15_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanForm_2_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanForm_2_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanForm_2_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanForm_2_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanForm_3_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanForm_3_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanForm_3_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanForm_3_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanForm_4_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanForm_4_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanForm_4_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanForm_4_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanForm_5_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanForm_5_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanForm_5_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanForm_5_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanForm_6_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanForm_6_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanForm_6_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanForm_6_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanForm_7_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanForm_7_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanForm_7_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanForm_7_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanForm_8_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanForm_8_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanForm_8_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanForm_8_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanForm_9_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanForm_9_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanForm_9_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanForm_9_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanSeq_1_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanSeq_1_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanSeq_2_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanSeq_2_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanSeq_3_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanSeq_3_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanSeq_3_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanSeq_3_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanSeq_4_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanSeq_4_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanSeq_4_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanSeq_4_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanSeq_5_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanSeq_5_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanSeq_5_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanSeq_5_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanSeq_6_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanSeq_6_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanSeq_6_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanSeq_6_JP", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanSeq_7_EN {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanSeq_7_EN", resourceCulture);
            }
        }
        
        internal static string McMaintenanceHistoryPlanSeq_7_JP {
            get {
                return ResourceManager.GetString("McMaintenanceHistoryPlanSeq_7_JP", resourceCulture);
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
    }
}
