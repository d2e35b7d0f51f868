namespace EvlaTix.KMLL.Resources {
    /// <summary>
    ///   強く型付けされたリソース クラスです。国際化対応およびローカライズの作業に使用します。
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder によって自動生成されました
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
        ///   このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("EvlaTix.KMLL.Resources.CommonResString", typeof(CommonResString).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   このリソース クラスを使用するすべてのリソース参照に対して、現在のスレッドの CurrentUICulture プロパティをオーバーライドします。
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
        
        internal static string _Machine_EN {
            get {
                return ResourceManager.GetString("_Machine_EN", resourceCulture);
            }
        }
        
        internal static string _Machine_JP {
            get {
                return ResourceManager.GetString("_Machine_JP", resourceCulture);
            }
        }
        
        internal static string _MachineMinorType_EN {
            get {
                return ResourceManager.GetString("_MachineMinorType_EN", resourceCulture);
            }
        }
        
        internal static string _MachineMinorType_JP {
            get {
                return ResourceManager.GetString("_MachineMinorType_JP", resourceCulture);
            }
        }
        
        internal static string _MachineType_EN {
            get {
                return ResourceManager.GetString("_MachineType_EN", resourceCulture);
            }
        }
        
        internal static string _MachineType_JP {
            get {
                return ResourceManager.GetString("_MachineType_JP", resourceCulture);
            }
        }
        
        internal static string AppConfig_1_EN {
            get {
                return ResourceManager.GetString("AppConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string AppConfig_1_JP {
            get {
                return ResourceManager.GetString("AppConfig_1_JP", resourceCulture);
            }
        }
        
        internal static string AppConfig_2_EN {
            get {
                return ResourceManager.GetString("AppConfig_2_EN", resourceCulture);
            }
        }
        
        internal static string AppConfig_2_JP {
            get {
                return ResourceManager.GetString("AppConfig_2_JP", resourceCulture);
            }
        }
        
        internal static string BlockNoProcessType_1_EN {
            get {
                return ResourceManager.GetString("BlockNoProcessType_1_EN", resourceCulture);
            }
        }
        
        internal static string BlockNoProcessType_1_JP {
            get {
                return ResourceManager.GetString("BlockNoProcessType_1_JP", resourceCulture);
            }
        }
        
        internal static string BlockNoProcessType_2_EN {
            get {
                return ResourceManager.GetString("BlockNoProcessType_2_EN", resourceCulture);
            }
        }
        
        internal static string BlockNoProcessType_2_JP {
            get {
                return ResourceManager.GetString("BlockNoProcessType_2_JP", resourceCulture);
            }
        }
        
        internal static string BlockNoProcessType_3_EN {
            get {
                return ResourceManager.GetString("BlockNoProcessType_3_EN", resourceCulture);
            }
        }
        
        internal static string BlockNoProcessType_3_JP {
            get {
                return ResourceManager.GetString("BlockNoProcessType_3_JP", resourceCulture);
            }
        }
        
        internal static string Config_1_EN {
            get {
                return ResourceManager.GetString("Config_1_EN", resourceCulture);
            }
        }
        
        internal static string Config_1_JP {
            get {
                return ResourceManager.GetString("Config_1_JP", resourceCulture);
            }
        }
        
        internal static string Config_10_EN {
            get {
                return ResourceManager.GetString("Config_10_EN", resourceCulture);
            }
        }
        
        internal static string Config_10_JP {
            get {
                return ResourceManager.GetString("Config_10_JP", resourceCulture);
            }
        }
        
        internal static string Config_11_EN {
            get {
                return ResourceManager.GetString("Config_11_EN", resourceCulture);
            }
        }
        
        internal static string Config_11_JP {
            get {
                return ResourceManager.GetString("Config_11_JP", resourceCulture);
            }
        }
        
        internal static string Config_12_EN {
            get {
                return ResourceManager.GetString("Config_12_EN", resourceCulture);
            }
        }
        
        internal static string Config_12_JP {
            get {
                return ResourceManager.GetString("Config_12_JP", resourceCulture);
            }
        }
        
        internal static string Config_13_EN {
            get {
                return ResourceManager.GetString("Config_13_EN", resourceCulture);
            }
        }
        
        internal static string Config_13_JP {
            get {
                return ResourceManager.GetString("Config_13_JP", resourceCulture);
            }
        }
        
        internal static string Config_2_EN {
            get {
                return ResourceManager.GetString("Config_2_EN", resourceCulture);
            }
        }
        
        internal static string Config_2_JP {
            get {
                return ResourceManager.GetString("Config_2_JP", resourceCulture);
            }
        }
        
        internal static string Config_3_EN {
            get {
                return ResourceManager.GetString("Config_3_EN", resourceCulture);
            }
        }
        
        internal static string Config_3_JP {
            get {
                return ResourceManager.GetString("Config_3_JP", resourceCulture);
            }
        }
        
        internal static string Config_4_EN {
            get {
                return ResourceManager.GetString("Config_4_EN", resourceCulture);
            }
        }
        
        internal static string Config_4_JP {
            get {
                return ResourceManager.GetString("Config_4_JP", resourceCulture);
            }
        }
        
        internal static string Config_5_EN {
            get {
                return ResourceManager.GetString("Config_5_EN", resourceCulture);
            }
        }
        
        internal static string Config_5_JP {
            get {
                return ResourceManager.GetString("Config_5_JP", resourceCulture);
            }
        }
        
        internal static string Config_6_EN {
            get {
                return ResourceManager.GetString("Config_6_EN", resourceCulture);
            }
        }
        
        internal static string Config_6_JP {
            get {
                return ResourceManager.GetString("Config_6_JP", resourceCulture);
            }
        }
        
        internal static string Config_7_EN {
            get {
                return ResourceManager.GetString("Config_7_EN", resourceCulture);
            }
        }
        
        internal static string Config_7_JP {
            get {
                return ResourceManager.GetString("Config_7_JP", resourceCulture);
            }
        }
        
        internal static string Config_8_EN {
            get {
                return ResourceManager.GetString("Config_8_EN", resourceCulture);
            }
        }
        
        internal static string Config_8_JP {
            get {
                return ResourceManager.GetString("Config_8_JP", resourceCulture);
            }
        }
        
        internal static string Config_9_EN {
            get {
                return ResourceManager.GetString("Config_9_EN", resourceCulture);
            }
        }
        
        internal static string Config_9_JP {
            get {
                return ResourceManager.GetString("Config_9_JP", resourceCulture);
            }
        }
        
        internal static string CurrentScheduleInfo_1_EN {
            get {
                return ResourceManager.GetString("CurrentScheduleInfo_1_EN", resourceCulture);
            }
        }
        
        internal static string CurrentScheduleInfo_1_JP {
            get {
                return ResourceManager.GetString("CurrentScheduleInfo_1_JP", resourceCulture);
            }
        }
        
        internal static string FanucRobotProcessEndType_1_EN {
            get {
                return ResourceManager.GetString("FanucRobotProcessEndType_1_EN", resourceCulture);
            }
        }
        
        internal static string FanucRobotProcessEndType_1_JP {
            get {
                return ResourceManager.GetString("FanucRobotProcessEndType_1_JP", resourceCulture);
            }
        }
        
        internal static string FanucRobotProcessEndType_2_EN {
            get {
                return ResourceManager.GetString("FanucRobotProcessEndType_2_EN", resourceCulture);
            }
        }
        
        internal static string FanucRobotProcessEndType_2_JP {
            get {
                return ResourceManager.GetString("FanucRobotProcessEndType_2_JP", resourceCulture);
            }
        }
        
        internal static string FftConfig_1_EN {
            get {
                return ResourceManager.GetString("FftConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string FftConfig_1_JP {
            get {
                return ResourceManager.GetString("FftConfig_1_JP", resourceCulture);
            }
        }
        
        internal static string FftConfig_2_EN {
            get {
                return ResourceManager.GetString("FftConfig_2_EN", resourceCulture);
            }
        }
        
        internal static string FftConfig_2_JP {
            get {
                return ResourceManager.GetString("FftConfig_2_JP", resourceCulture);
            }
        }
        
        internal static string FftConfig_3_EN {
            get {
                return ResourceManager.GetString("FftConfig_3_EN", resourceCulture);
            }
        }
        
        internal static string FftConfig_3_JP {
            get {
                return ResourceManager.GetString("FftConfig_3_JP", resourceCulture);
            }
        }
        
        internal static string FftConfig_4_EN {
            get {
                return ResourceManager.GetString("FftConfig_4_EN", resourceCulture);
            }
        }
        
        internal static string FftConfig_4_JP {
            get {
                return ResourceManager.GetString("FftConfig_4_JP", resourceCulture);
            }
        }
        
        internal static string FftConfig_5_EN {
            get {
                return ResourceManager.GetString("FftConfig_5_EN", resourceCulture);
            }
        }
        
        internal static string FftConfig_5_JP {
            get {
                return ResourceManager.GetString("FftConfig_5_JP", resourceCulture);
            }
        }
        
        internal static string FftConfig_6_EN {
            get {
                return ResourceManager.GetString("FftConfig_6_EN", resourceCulture);
            }
        }
        
        internal static string FftConfig_6_JP {
            get {
                return ResourceManager.GetString("FftConfig_6_JP", resourceCulture);
            }
        }
        
        internal static string FocasConnectionType_1_EN {
            get {
                return ResourceManager.GetString("FocasConnectionType_1_EN", resourceCulture);
            }
        }
        
        internal static string FocasConnectionType_1_JP {
            get {
                return ResourceManager.GetString("FocasConnectionType_1_JP", resourceCulture);
            }
        }
        
        internal static string HighSamplingConfig_1_EN {
            get {
                return ResourceManager.GetString("HighSamplingConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string HighSamplingConfig_1_JP {
            get {
                return ResourceManager.GetString("HighSamplingConfig_1_JP", resourceCulture);
            }
        }
        
        internal static string HighSamplingConfig_2_EN {
            get {
                return ResourceManager.GetString("HighSamplingConfig_2_EN", resourceCulture);
            }
        }
        
        internal static string HighSamplingConfig_2_JP {
            get {
                return ResourceManager.GetString("HighSamplingConfig_2_JP", resourceCulture);
            }
        }
        
        internal static string HighSamplingConfig_3_EN {
            get {
                return ResourceManager.GetString("HighSamplingConfig_3_EN", resourceCulture);
            }
        }
        
        internal static string HighSamplingConfig_3_JP {
            get {
                return ResourceManager.GetString("HighSamplingConfig_3_JP", resourceCulture);
            }
        }
        
        internal static string HighSamplingConfig_4_EN {
            get {
                return ResourceManager.GetString("HighSamplingConfig_4_EN", resourceCulture);
            }
        }
        
        internal static string HighSamplingConfig_4_JP {
            get {
                return ResourceManager.GetString("HighSamplingConfig_4_JP", resourceCulture);
            }
        }
        
        internal static string HighSamplingConfig_5_EN {
            get {
                return ResourceManager.GetString("HighSamplingConfig_5_EN", resourceCulture);
            }
        }
        
        internal static string HighSamplingConfig_5_JP {
            get {
                return ResourceManager.GetString("HighSamplingConfig_5_JP", resourceCulture);
            }
        }
        
        internal static string HighSamplingConfig_6_EN {
            get {
                return ResourceManager.GetString("HighSamplingConfig_6_EN", resourceCulture);
            }
        }
        
        internal static string HighSamplingConfig_6_JP {
            get {
                return ResourceManager.GetString("HighSamplingConfig_6_JP", resourceCulture);
            }
        }
        
        internal static string HighSamplingConfig_7_EN {
            get {
                return ResourceManager.GetString("HighSamplingConfig_7_EN", resourceCulture);
            }
        }
        
        internal static string HighSamplingConfig_7_JP {
            get {
                return ResourceManager.GetString("HighSamplingConfig_7_JP", resourceCulture);
            }
        }
        
        internal static string LinkageSeq_1_EN {
            get {
                return ResourceManager.GetString("LinkageSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string LinkageSeq_1_JP {
            get {
                return ResourceManager.GetString("LinkageSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string LinkageSeq_2_EN {
            get {
                return ResourceManager.GetString("LinkageSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string LinkageSeq_2_JP {
            get {
                return ResourceManager.GetString("LinkageSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string LinkageSeq_3_EN {
            get {
                return ResourceManager.GetString("LinkageSeq_3_EN", resourceCulture);
            }
        }
        
        internal static string LinkageSeq_3_JP {
            get {
                return ResourceManager.GetString("LinkageSeq_3_JP", resourceCulture);
            }
        }
        
        internal static string LinkageSeq_4_EN {
            get {
                return ResourceManager.GetString("LinkageSeq_4_EN", resourceCulture);
            }
        }
        
        internal static string LinkageSeq_4_JP {
            get {
                return ResourceManager.GetString("LinkageSeq_4_JP", resourceCulture);
            }
        }
        
        internal static string LinkageSeq_5_EN {
            get {
                return ResourceManager.GetString("LinkageSeq_5_EN", resourceCulture);
            }
        }
        
        internal static string LinkageSeq_5_JP {
            get {
                return ResourceManager.GetString("LinkageSeq_5_JP", resourceCulture);
            }
        }
        
        internal static string LinkageSeq_6_EN {
            get {
                return ResourceManager.GetString("LinkageSeq_6_EN", resourceCulture);
            }
        }
        
        internal static string LinkageSeq_6_JP {
            get {
                return ResourceManager.GetString("LinkageSeq_6_JP", resourceCulture);
            }
        }
        
        internal static string LinkageSeq_7_EN {
            get {
                return ResourceManager.GetString("LinkageSeq_7_EN", resourceCulture);
            }
        }
        
        internal static string LinkageSeq_7_JP {
            get {
                return ResourceManager.GetString("LinkageSeq_7_JP", resourceCulture);
            }
        }
        
        internal static string LinkageSeq_8_EN {
            get {
                return ResourceManager.GetString("LinkageSeq_8_EN", resourceCulture);
            }
        }
        
        internal static string LinkageSeq_8_JP {
            get {
                return ResourceManager.GetString("LinkageSeq_8_JP", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_1_EN {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_1_EN", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_1_JP {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_1_JP", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_10_EN {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_10_EN", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_10_JP {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_10_JP", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_11_EN {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_11_EN", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_11_JP {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_11_JP", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_12_EN {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_12_EN", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_12_JP {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_12_JP", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_13_EN {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_13_EN", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_13_JP {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_13_JP", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_14_EN {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_14_EN", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_14_JP {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_14_JP", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_15_EN {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_15_EN", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_15_JP {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_15_JP", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_16_EN {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_16_EN", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_16_JP {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_16_JP", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_17_EN {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_17_EN", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_17_JP {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_17_JP", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_18_EN {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_18_EN", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_18_JP {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_18_JP", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_19_EN {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_19_EN", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_19_JP {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_19_JP", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_2_EN {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_2_EN", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_2_JP {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_2_JP", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_3_EN {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_3_EN", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_3_JP {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_3_JP", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_4_EN {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_4_EN", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_4_JP {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_4_JP", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_5_EN {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_5_EN", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_5_JP {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_5_JP", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_6_EN {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_6_EN", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_6_JP {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_6_JP", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_7_EN {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_7_EN", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_7_JP {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_7_JP", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_8_EN {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_8_EN", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_8_JP {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_8_JP", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_9_EN {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_9_EN", resourceCulture);
            }
        }
        
        internal static string LinkStatusCtrl_9_JP {
            get {
                return ResourceManager.GetString("LinkStatusCtrl_9_JP", resourceCulture);
            }
        }
        
        internal static string McConfig_1_EN {
            get {
                return ResourceManager.GetString("McConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string McConfig_1_JP {
            get {
                return ResourceManager.GetString("McConfig_1_JP", resourceCulture);
            }
        }
        
        internal static string McConfig_10_EN {
            get {
                return ResourceManager.GetString("McConfig_10_EN", resourceCulture);
            }
        }
        
        internal static string McConfig_10_JP {
            get {
                return ResourceManager.GetString("McConfig_10_JP", resourceCulture);
            }
        }
        
        internal static string McConfig_11_EN {
            get {
                return ResourceManager.GetString("McConfig_11_EN", resourceCulture);
            }
        }
        
        internal static string McConfig_11_JP {
            get {
                return ResourceManager.GetString("McConfig_11_JP", resourceCulture);
            }
        }
        
        internal static string McConfig_12_EN {
            get {
                return ResourceManager.GetString("McConfig_12_EN", resourceCulture);
            }
        }
        
        internal static string McConfig_12_JP {
            get {
                return ResourceManager.GetString("McConfig_12_JP", resourceCulture);
            }
        }
        
        internal static string McConfig_13_EN {
            get {
                return ResourceManager.GetString("McConfig_13_EN", resourceCulture);
            }
        }
        
        internal static string McConfig_13_JP {
            get {
                return ResourceManager.GetString("McConfig_13_JP", resourceCulture);
            }
        }
        
        internal static string McConfig_14_EN {
            get {
                return ResourceManager.GetString("McConfig_14_EN", resourceCulture);
            }
        }
        
        internal static string McConfig_14_JP {
            get {
                return ResourceManager.GetString("McConfig_14_JP", resourceCulture);
            }
        }
        
        internal static string McConfig_15_EN {
            get {
                return ResourceManager.GetString("McConfig_15_EN", resourceCulture);
            }
        }
        
        internal static string McConfig_15_JP {
            get {
                return ResourceManager.GetString("McConfig_15_JP", resourceCulture);
            }
        }
        
        internal static string McConfig_16_EN {
            get {
                return ResourceManager.GetString("McConfig_16_EN", resourceCulture);
            }
        }
        
        internal static string McConfig_16_JP {
            get {
                return ResourceManager.GetString("McConfig_16_JP", resourceCulture);
            }
        }
        
        internal static string McConfig_17_EN {
            get {
                return ResourceManager.GetString("McConfig_17_EN", resourceCulture);
            }
        }
        
        internal static string McConfig_17_JP {
            get {
                return ResourceManager.GetString("McConfig_17_JP", resourceCulture);
            }
        }
        
        internal static string McConfig_18_EN {
            get {
                return ResourceManager.GetString("McConfig_18_EN", resourceCulture);
            }
        }
        
        internal static string McConfig_18_JP {
            get {
                return ResourceManager.GetString("McConfig_18_JP", resourceCulture);
            }
        }
        
        internal static string McConfig_19_EN {
            get {
                return ResourceManager.GetString("McConfig_19_EN", resourceCulture);
            }
        }
        
        internal static string McConfig_19_JP {
            get {
                return ResourceManager.GetString("McConfig_19_JP", resourceCulture);
            }
        }
        
        internal static string McConfig_2_EN {
            get {
                return ResourceManager.GetString("McConfig_2_EN", resourceCulture);
            }
        }
        
        internal static string McConfig_2_JP {
            get {
                return ResourceManager.GetString("McConfig_2_JP", resourceCulture);
            }
        }
        
        internal static string McConfig_20_EN {
            get {
                return ResourceManager.GetString("McConfig_20_EN", resourceCulture);
            }
        }
        
        internal static string McConfig_20_JP {
            get {
                return ResourceManager.GetString("McConfig_20_JP", resourceCulture);
            }
        }
        
        internal static string McConfig_21_EN {
            get {
                return ResourceManager.GetString("McConfig_21_EN", resourceCulture);
            }
        }
        
        internal static string McConfig_21_JP {
            get {
                return ResourceManager.GetString("McConfig_21_JP", resourceCulture);
            }
        }
        
        internal static string McConfig_22_EN {
            get {
                return ResourceManager.GetString("McConfig_22_EN", resourceCulture);
            }
        }
        
        internal static string McConfig_22_JP {
            get {
                return ResourceManager.GetString("McConfig_22_JP", resourceCulture);
            }
        }
        
        internal static string McConfig_23_EN {
            get {
                return ResourceManager.GetString("McConfig_23_EN", resourceCulture);
            }
        }
        
        internal static string McConfig_23_JP {
            get {
                return ResourceManager.GetString("McConfig_23_JP", resourceCulture);
            }
        }
        
        internal static string McConfig_24_EN {
            get {
                return ResourceManager.GetString("McConfig_24_EN", resourceCulture);
            }
        }
        
        internal static string McConfig_24_JP {
            get {
                return ResourceManager.GetString("McConfig_24_JP", resourceCulture);
            }
        }
        
        internal static string McConfig_25_EN {
            get {
                return ResourceManager.GetString("McConfig_25_EN", resourceCulture);
            }
        }
        
        internal static string McConfig_25_JP {
            get {
                return ResourceManager.GetString("McConfig_25_JP", resourceCulture);
            }
        }
        
        internal static string McConfig_26_EN {
            get {
                return ResourceManager.GetString("McConfig_26_EN", resourceCulture);
            }
        }
        
        internal static string McConfig_26_JP {
            get {
                return ResourceManager.GetString("McConfig_26_JP", resourceCulture);
            }
        }
        
        internal static string McConfig_27_EN {
            get {
                return ResourceManager.GetString("McConfig_27_EN", resourceCulture);
            }
        }
        
        internal static string McConfig_27_JP {
            get {
                return ResourceManager.GetString("McConfig_27_JP", resourceCulture);
            }
        }
        
        internal static string McConfig_28_EN {
            get {
                return ResourceManager.GetString("McConfig_28_EN", resourceCulture);
            }
        }
        
        internal static string McConfig_28_JP {
            get {
                return ResourceManager.GetString("McConfig_28_JP", resourceCulture);
            }
        }
        
        internal static string McConfig_29_EN {
            get {
                return ResourceManager.GetString("McConfig_29_EN", resourceCulture);
            }
        }
        
        internal static string McConfig_29_JP {
            get {
                return ResourceManager.GetString("McConfig_29_JP", resourceCulture);
            }
        }
        
        internal static string McConfig_3_EN {
            get {
                return ResourceManager.GetString("McConfig_3_EN", resourceCulture);
            }
        }
        
        internal static string McConfig_3_JP {
            get {
                return ResourceManager.GetString("McConfig_3_JP", resourceCulture);
            }
        }
        
        internal static string McConfig_30_EN {
            get {
                return ResourceManager.GetString("McConfig_30_EN", resourceCulture);
            }
        }
        
        internal static string McConfig_30_JP {
            get {
                return ResourceManager.GetString("McConfig_30_JP", resourceCulture);
            }
        }
        
        internal static string McConfig_4_EN {
            get {
                return ResourceManager.GetString("McConfig_4_EN", resourceCulture);
            }
        }
        
        internal static string McConfig_4_JP {
            get {
                return ResourceManager.GetString("McConfig_4_JP", resourceCulture);
            }
        }
        
        internal static string McConfig_5_EN {
            get {
                return ResourceManager.GetString("McConfig_5_EN", resourceCulture);
            }
        }
        
        internal static string McConfig_5_JP {
            get {
                return ResourceManager.GetString("McConfig_5_JP", resourceCulture);
            }
        }
        
        internal static string McConfig_6_EN {
            get {
                return ResourceManager.GetString("McConfig_6_EN", resourceCulture);
            }
        }
        
        internal static string McConfig_6_JP {
            get {
                return ResourceManager.GetString("McConfig_6_JP", resourceCulture);
            }
        }
        
        internal static string McConfig_7_EN {
            get {
                return ResourceManager.GetString("McConfig_7_EN", resourceCulture);
            }
        }
        
        internal static string McConfig_7_JP {
            get {
                return ResourceManager.GetString("McConfig_7_JP", resourceCulture);
            }
        }
        
        internal static string McConfig_8_EN {
            get {
                return ResourceManager.GetString("McConfig_8_EN", resourceCulture);
            }
        }
        
        internal static string McConfig_8_JP {
            get {
                return ResourceManager.GetString("McConfig_8_JP", resourceCulture);
            }
        }
        
        internal static string McConfig_9_EN {
            get {
                return ResourceManager.GetString("McConfig_9_EN", resourceCulture);
            }
        }
        
        internal static string McConfig_9_JP {
            get {
                return ResourceManager.GetString("McConfig_9_JP", resourceCulture);
            }
        }
        
        internal static string McMacroValuePartsNoConfig_1_EN {
            get {
                return ResourceManager.GetString("McMacroValuePartsNoConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string McMacroValuePartsNoConfig_1_JP {
            get {
                return ResourceManager.GetString("McMacroValuePartsNoConfig_1_JP", resourceCulture);
            }
        }
        
        internal static string PcAutoConfig_1_EN {
            get {
                return ResourceManager.GetString("PcAutoConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string PcAutoConfig_1_JP {
            get {
                return ResourceManager.GetString("PcAutoConfig_1_JP", resourceCulture);
            }
        }
        
        internal static string PcAutoConfig_2_EN {
            get {
                return ResourceManager.GetString("PcAutoConfig_2_EN", resourceCulture);
            }
        }
        
        internal static string PcAutoConfig_2_JP {
            get {
                return ResourceManager.GetString("PcAutoConfig_2_JP", resourceCulture);
            }
        }
        
        internal static string PcAutoConfig_3_EN {
            get {
                return ResourceManager.GetString("PcAutoConfig_3_EN", resourceCulture);
            }
        }
        
        internal static string PcAutoConfig_3_JP {
            get {
                return ResourceManager.GetString("PcAutoConfig_3_JP", resourceCulture);
            }
        }
        
        internal static string PcAutoConfig_4_EN {
            get {
                return ResourceManager.GetString("PcAutoConfig_4_EN", resourceCulture);
            }
        }
        
        internal static string PcAutoConfig_4_JP {
            get {
                return ResourceManager.GetString("PcAutoConfig_4_JP", resourceCulture);
            }
        }
        
        internal static string PcAutoConfig_5_EN {
            get {
                return ResourceManager.GetString("PcAutoConfig_5_EN", resourceCulture);
            }
        }
        
        internal static string PcAutoConfig_5_JP {
            get {
                return ResourceManager.GetString("PcAutoConfig_5_JP", resourceCulture);
            }
        }
        
        internal static string PcAutoConfig_6_EN {
            get {
                return ResourceManager.GetString("PcAutoConfig_6_EN", resourceCulture);
            }
        }
        
        internal static string PcAutoConfig_6_JP {
            get {
                return ResourceManager.GetString("PcAutoConfig_6_JP", resourceCulture);
            }
        }
        
        internal static string PcAutoConfig_7_EN {
            get {
                return ResourceManager.GetString("PcAutoConfig_7_EN", resourceCulture);
            }
        }
        
        internal static string PcAutoConfig_7_JP {
            get {
                return ResourceManager.GetString("PcAutoConfig_7_JP", resourceCulture);
            }
        }
        
        internal static string PgCommentToInfoConfig_1_EN {
            get {
                return ResourceManager.GetString("PgCommentToInfoConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string PgCommentToInfoConfig_1_JP {
            get {
                return ResourceManager.GetString("PgCommentToInfoConfig_1_JP", resourceCulture);
            }
        }
        
        internal static string PmcValueAlarmConfig_1_EN {
            get {
                return ResourceManager.GetString("PmcValueAlarmConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string PmcValueAlarmConfig_1_JP {
            get {
                return ResourceManager.GetString("PmcValueAlarmConfig_1_JP", resourceCulture);
            }
        }
        
        internal static string PmcValueWorkIdConfig_1_EN {
            get {
                return ResourceManager.GetString("PmcValueWorkIdConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string PmcValueWorkIdConfig_1_JP {
            get {
                return ResourceManager.GetString("PmcValueWorkIdConfig_1_JP", resourceCulture);
            }
        }
        
        internal static string Program_1_EN {
            get {
                return ResourceManager.GetString("Program_1_EN", resourceCulture);
            }
        }
        
        internal static string Program_1_JP {
            get {
                return ResourceManager.GetString("Program_1_JP", resourceCulture);
            }
        }
        
        internal static string Program_2_EN {
            get {
                return ResourceManager.GetString("Program_2_EN", resourceCulture);
            }
        }
        
        internal static string Program_2_JP {
            get {
                return ResourceManager.GetString("Program_2_JP", resourceCulture);
            }
        }
        
        internal static string RobotPartsNoConfig_1_EN {
            get {
                return ResourceManager.GetString("RobotPartsNoConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string RobotPartsNoConfig_1_JP {
            get {
                return ResourceManager.GetString("RobotPartsNoConfig_1_JP", resourceCulture);
            }
        }
        
        internal static string RobotPartsNoConfig_2_EN {
            get {
                return ResourceManager.GetString("RobotPartsNoConfig_2_EN", resourceCulture);
            }
        }
        
        internal static string RobotPartsNoConfig_2_JP {
            get {
                return ResourceManager.GetString("RobotPartsNoConfig_2_JP", resourceCulture);
            }
        }
        
        internal static string RobotVersionType_1_EN {
            get {
                return ResourceManager.GetString("RobotVersionType_1_EN", resourceCulture);
            }
        }
        
        internal static string RobotVersionType_1_JP {
            get {
                return ResourceManager.GetString("RobotVersionType_1_JP", resourceCulture);
            }
        }
        
        internal static string RobotVersionType_2_EN {
            get {
                return ResourceManager.GetString("RobotVersionType_2_EN", resourceCulture);
            }
        }
        
        internal static string RobotVersionType_2_JP {
            get {
                return ResourceManager.GetString("RobotVersionType_2_JP", resourceCulture);
            }
        }
        
        internal static string RobotVersionType_3_EN {
            get {
                return ResourceManager.GetString("RobotVersionType_3_EN", resourceCulture);
            }
        }
        
        internal static string RobotVersionType_3_JP {
            get {
                return ResourceManager.GetString("RobotVersionType_3_JP", resourceCulture);
            }
        }
        
        internal static string SensingToolConfig_1_EN {
            get {
                return ResourceManager.GetString("SensingToolConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string SensingToolConfig_1_JP {
            get {
                return ResourceManager.GetString("SensingToolConfig_1_JP", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_1_EN {
            get {
                return ResourceManager.GetString("StaticIpConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_1_JP {
            get {
                return ResourceManager.GetString("StaticIpConfig_1_JP", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_10_EN {
            get {
                return ResourceManager.GetString("StaticIpConfig_10_EN", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_10_JP {
            get {
                return ResourceManager.GetString("StaticIpConfig_10_JP", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_11_EN {
            get {
                return ResourceManager.GetString("StaticIpConfig_11_EN", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_11_JP {
            get {
                return ResourceManager.GetString("StaticIpConfig_11_JP", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_12_EN {
            get {
                return ResourceManager.GetString("StaticIpConfig_12_EN", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_12_JP {
            get {
                return ResourceManager.GetString("StaticIpConfig_12_JP", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_13_EN {
            get {
                return ResourceManager.GetString("StaticIpConfig_13_EN", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_13_JP {
            get {
                return ResourceManager.GetString("StaticIpConfig_13_JP", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_14_EN {
            get {
                return ResourceManager.GetString("StaticIpConfig_14_EN", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_14_JP {
            get {
                return ResourceManager.GetString("StaticIpConfig_14_JP", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_15_EN {
            get {
                return ResourceManager.GetString("StaticIpConfig_15_EN", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_15_JP {
            get {
                return ResourceManager.GetString("StaticIpConfig_15_JP", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_16_EN {
            get {
                return ResourceManager.GetString("StaticIpConfig_16_EN", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_16_JP {
            get {
                return ResourceManager.GetString("StaticIpConfig_16_JP", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_2_EN {
            get {
                return ResourceManager.GetString("StaticIpConfig_2_EN", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_2_JP {
            get {
                return ResourceManager.GetString("StaticIpConfig_2_JP", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_3_EN {
            get {
                return ResourceManager.GetString("StaticIpConfig_3_EN", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_3_JP {
            get {
                return ResourceManager.GetString("StaticIpConfig_3_JP", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_4_EN {
            get {
                return ResourceManager.GetString("StaticIpConfig_4_EN", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_4_JP {
            get {
                return ResourceManager.GetString("StaticIpConfig_4_JP", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_5_EN {
            get {
                return ResourceManager.GetString("StaticIpConfig_5_EN", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_5_JP {
            get {
                return ResourceManager.GetString("StaticIpConfig_5_JP", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_6_EN {
            get {
                return ResourceManager.GetString("StaticIpConfig_6_EN", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_6_JP {
            get {
                return ResourceManager.GetString("StaticIpConfig_6_JP", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_7_EN {
            get {
                return ResourceManager.GetString("StaticIpConfig_7_EN", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_7_JP {
            get {
                return ResourceManager.GetString("StaticIpConfig_7_JP", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_8_EN {
            get {
                return ResourceManager.GetString("StaticIpConfig_8_EN", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_8_JP {
            get {
                return ResourceManager.GetString("StaticIpConfig_8_JP", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_9_EN {
            get {
                return ResourceManager.GetString("StaticIpConfig_9_EN", resourceCulture);
            }
        }
        
        internal static string StaticIpConfig_9_JP {
            get {
                return ResourceManager.GetString("StaticIpConfig_9_JP", resourceCulture);
            }
        }
        
        internal static string SupportMultiWorkConfig_1_EN {
            get {
                return ResourceManager.GetString("SupportMultiWorkConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string SupportMultiWorkConfig_1_JP {
            get {
                return ResourceManager.GetString("SupportMultiWorkConfig_1_JP", resourceCulture);
            }
        }
        
        internal static string SupportMultiWorkConfig_10_EN {
            get {
                return ResourceManager.GetString("SupportMultiWorkConfig_10_EN", resourceCulture);
            }
        }
        
        internal static string SupportMultiWorkConfig_10_JP {
            get {
                return ResourceManager.GetString("SupportMultiWorkConfig_10_JP", resourceCulture);
            }
        }
        
        internal static string SupportMultiWorkConfig_2_EN {
            get {
                return ResourceManager.GetString("SupportMultiWorkConfig_2_EN", resourceCulture);
            }
        }
        
        internal static string SupportMultiWorkConfig_2_JP {
            get {
                return ResourceManager.GetString("SupportMultiWorkConfig_2_JP", resourceCulture);
            }
        }
        
        internal static string SupportMultiWorkConfig_3_EN {
            get {
                return ResourceManager.GetString("SupportMultiWorkConfig_3_EN", resourceCulture);
            }
        }
        
        internal static string SupportMultiWorkConfig_3_JP {
            get {
                return ResourceManager.GetString("SupportMultiWorkConfig_3_JP", resourceCulture);
            }
        }
        
        internal static string SupportMultiWorkConfig_4_EN {
            get {
                return ResourceManager.GetString("SupportMultiWorkConfig_4_EN", resourceCulture);
            }
        }
        
        internal static string SupportMultiWorkConfig_4_JP {
            get {
                return ResourceManager.GetString("SupportMultiWorkConfig_4_JP", resourceCulture);
            }
        }
        
        internal static string SupportMultiWorkConfig_5_EN {
            get {
                return ResourceManager.GetString("SupportMultiWorkConfig_5_EN", resourceCulture);
            }
        }
        
        internal static string SupportMultiWorkConfig_5_JP {
            get {
                return ResourceManager.GetString("SupportMultiWorkConfig_5_JP", resourceCulture);
            }
        }
        
        internal static string SupportMultiWorkConfig_6_EN {
            get {
                return ResourceManager.GetString("SupportMultiWorkConfig_6_EN", resourceCulture);
            }
        }
        
        internal static string SupportMultiWorkConfig_6_JP {
            get {
                return ResourceManager.GetString("SupportMultiWorkConfig_6_JP", resourceCulture);
            }
        }
        
        internal static string SupportMultiWorkConfig_7_EN {
            get {
                return ResourceManager.GetString("SupportMultiWorkConfig_7_EN", resourceCulture);
            }
        }
        
        internal static string SupportMultiWorkConfig_7_JP {
            get {
                return ResourceManager.GetString("SupportMultiWorkConfig_7_JP", resourceCulture);
            }
        }
        
        internal static string SupportMultiWorkConfig_8_EN {
            get {
                return ResourceManager.GetString("SupportMultiWorkConfig_8_EN", resourceCulture);
            }
        }
        
        internal static string SupportMultiWorkConfig_8_JP {
            get {
                return ResourceManager.GetString("SupportMultiWorkConfig_8_JP", resourceCulture);
            }
        }
        
        internal static string SupportMultiWorkConfig_9_EN {
            get {
                return ResourceManager.GetString("SupportMultiWorkConfig_9_EN", resourceCulture);
            }
        }
        
        internal static string SupportMultiWorkConfig_9_JP {
            get {
                return ResourceManager.GetString("SupportMultiWorkConfig_9_JP", resourceCulture);
            }
        }
        
        internal static string SupportMultiWorkLargeTableGraph_1_EN {
            get {
                return ResourceManager.GetString("SupportMultiWorkLargeTableGraph_1_EN", resourceCulture);
            }
        }
        
        internal static string SupportMultiWorkLargeTableGraph_1_JP {
            get {
                return ResourceManager.GetString("SupportMultiWorkLargeTableGraph_1_JP", resourceCulture);
            }
        }
        
        internal static string TCodeSourceType_1_EN {
            get {
                return ResourceManager.GetString("TCodeSourceType_1_EN", resourceCulture);
            }
        }
        
        internal static string TCodeSourceType_1_JP {
            get {
                return ResourceManager.GetString("TCodeSourceType_1_JP", resourceCulture);
            }
        }
        
        internal static string TCodeSourceType_2_EN {
            get {
                return ResourceManager.GetString("TCodeSourceType_2_EN", resourceCulture);
            }
        }
        
        internal static string TCodeSourceType_2_JP {
            get {
                return ResourceManager.GetString("TCodeSourceType_2_JP", resourceCulture);
            }
        }
        
        internal static string WorkerLinkageConfig_1_EN {
            get {
                return ResourceManager.GetString("WorkerLinkageConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string WorkerLinkageConfig_1_JP {
            get {
                return ResourceManager.GetString("WorkerLinkageConfig_1_JP", resourceCulture);
            }
        }
        
        internal static string WorkerLinkageConfig_2_EN {
            get {
                return ResourceManager.GetString("WorkerLinkageConfig_2_EN", resourceCulture);
            }
        }
        
        internal static string WorkerLinkageConfig_2_JP {
            get {
                return ResourceManager.GetString("WorkerLinkageConfig_2_JP", resourceCulture);
            }
        }
        
        internal static string WorkerLinkageConfig_3_EN {
            get {
                return ResourceManager.GetString("WorkerLinkageConfig_3_EN", resourceCulture);
            }
        }
        
        internal static string WorkerLinkageConfig_3_JP {
            get {
                return ResourceManager.GetString("WorkerLinkageConfig_3_JP", resourceCulture);
            }
        }
        
        internal static string WorkerLinkageConfig_4_EN {
            get {
                return ResourceManager.GetString("WorkerLinkageConfig_4_EN", resourceCulture);
            }
        }
        
        internal static string WorkerLinkageConfig_4_JP {
            get {
                return ResourceManager.GetString("WorkerLinkageConfig_4_JP", resourceCulture);
            }
        }
    }
}
