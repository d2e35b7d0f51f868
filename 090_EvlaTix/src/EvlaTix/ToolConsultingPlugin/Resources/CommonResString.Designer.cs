namespace EvlaTix.ToolConsultingPlugin.Resources {
    
    
    /// <summary>
    ///   A strongly-typed resource class, for looking up localized strings, etc.
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder クラスを使用して自動生成されました。
    //
    // To add or remove a member, edit your .ResX file then rerun ResGen
    // with the /str option, or rebuild your VS project.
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
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("EvlaTix.ToolConsultingPlugin.Resources.CommonResString", typeof(CommonResString).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   厳密に型指定されたこのリソース クラスを使用して、すべての resource lookup に対し、
        ///   現在のスレッドの CurrentUICulture プロパティをオーバーライドします。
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
        
        /// <summary>
        ///   &apos;_AlreadySet_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _AlreadySet_EN {
            get {
                return ResourceManager.GetString("_AlreadySet_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_AlreadySet_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _AlreadySet_JP {
            get {
                return ResourceManager.GetString("_AlreadySet_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_Angle_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _Angle_EN {
            get {
                return ResourceManager.GetString("_Angle_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_Angle_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _Angle_JP {
            get {
                return ResourceManager.GetString("_Angle_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_Appendix_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _Appendix_EN {
            get {
                return ResourceManager.GetString("_Appendix_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_Appendix_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _Appendix_JP {
            get {
                return ResourceManager.GetString("_Appendix_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_Cancel_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _Cancel_EN {
            get {
                return ResourceManager.GetString("_Cancel_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_Cancel_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _Cancel_JP {
            get {
                return ResourceManager.GetString("_Cancel_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_Comment_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _Comment_EN {
            get {
                return ResourceManager.GetString("_Comment_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_Comment_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _Comment_JP {
            get {
                return ResourceManager.GetString("_Comment_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_ConsultingForToolImprovements_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _ConsultingForToolImprovements_EN {
            get {
                return ResourceManager.GetString("_ConsultingForToolImprovements_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_ConsultingForToolImprovements_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _ConsultingForToolImprovements_JP {
            get {
                return ResourceManager.GetString("_ConsultingForToolImprovements_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_CutterCount_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _CutterCount_EN {
            get {
                return ResourceManager.GetString("_CutterCount_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_CutterCount_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _CutterCount_JP {
            get {
                return ResourceManager.GetString("_CutterCount_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_Disabled_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _Disabled_EN {
            get {
                return ResourceManager.GetString("_Disabled_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_Disabled_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _Disabled_JP {
            get {
                return ResourceManager.GetString("_Disabled_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_Enabled_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _Enabled_EN {
            get {
                return ResourceManager.GetString("_Enabled_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_Enabled_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _Enabled_JP {
            get {
                return ResourceManager.GetString("_Enabled_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_FWithUnit_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _FWithUnit_EN {
            get {
                return ResourceManager.GetString("_FWithUnit_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_FWithUnit_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _FWithUnit_JP {
            get {
                return ResourceManager.GetString("_FWithUnit_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_MainProgramName_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _MainProgramName_EN {
            get {
                return ResourceManager.GetString("_MainProgramName_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_MainProgramName_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _MainProgramName_JP {
            get {
                return ResourceManager.GetString("_MainProgramName_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_NotSet_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _NotSet_EN {
            get {
                return ResourceManager.GetString("_NotSet_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_NotSet_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _NotSet_JP {
            get {
                return ResourceManager.GetString("_NotSet_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_PartsName_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _PartsName_EN {
            get {
                return ResourceManager.GetString("_PartsName_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_PartsName_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _PartsName_JP {
            get {
                return ResourceManager.GetString("_PartsName_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_PartsNo_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _PartsNo_EN {
            get {
                return ResourceManager.GetString("_PartsNo_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_PartsNo_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _PartsNo_JP {
            get {
                return ResourceManager.GetString("_PartsNo_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_ProcessName_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _ProcessName_EN {
            get {
                return ResourceManager.GetString("_ProcessName_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_ProcessName_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _ProcessName_JP {
            get {
                return ResourceManager.GetString("_ProcessName_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_ProcessTimeMin_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _ProcessTimeMin_EN {
            get {
                return ResourceManager.GetString("_ProcessTimeMin_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_ProcessTimeMin_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _ProcessTimeMin_JP {
            get {
                return ResourceManager.GetString("_ProcessTimeMin_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_Progress_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _Progress_EN {
            get {
                return ResourceManager.GetString("_Progress_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_Progress_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _Progress_JP {
            get {
                return ResourceManager.GetString("_Progress_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_Recipient_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _Recipient_EN {
            get {
                return ResourceManager.GetString("_Recipient_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_Recipient_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _Recipient_JP {
            get {
                return ResourceManager.GetString("_Recipient_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_ReduceTimeMin_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _ReduceTimeMin_EN {
            get {
                return ResourceManager.GetString("_ReduceTimeMin_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_ReduceTimeMin_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _ReduceTimeMin_JP {
            get {
                return ResourceManager.GetString("_ReduceTimeMin_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_Shank_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _Shank_EN {
            get {
                return ResourceManager.GetString("_Shank_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_Shank_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _Shank_JP {
            get {
                return ResourceManager.GetString("_Shank_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_TargetMachinery_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _TargetMachinery_EN {
            get {
                return ResourceManager.GetString("_TargetMachinery_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_TargetMachinery_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _TargetMachinery_JP {
            get {
                return ResourceManager.GetString("_TargetMachinery_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_Tasks_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _Tasks_EN {
            get {
                return ResourceManager.GetString("_Tasks_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_Tasks_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _Tasks_JP {
            get {
                return ResourceManager.GetString("_Tasks_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_ToolBasicInformation_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _ToolBasicInformation_EN {
            get {
                return ResourceManager.GetString("_ToolBasicInformation_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_ToolBasicInformation_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _ToolBasicInformation_JP {
            get {
                return ResourceManager.GetString("_ToolBasicInformation_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_ToolDiameterMm_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _ToolDiameterMm_EN {
            get {
                return ResourceManager.GetString("_ToolDiameterMm_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_ToolDiameterMm_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _ToolDiameterMm_JP {
            get {
                return ResourceManager.GetString("_ToolDiameterMm_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_ToolMajorCategory_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _ToolMajorCategory_EN {
            get {
                return ResourceManager.GetString("_ToolMajorCategory_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_ToolMajorCategory_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _ToolMajorCategory_JP {
            get {
                return ResourceManager.GetString("_ToolMajorCategory_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_ToolMaterial_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _ToolMaterial_EN {
            get {
                return ResourceManager.GetString("_ToolMaterial_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_ToolMaterial_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _ToolMaterial_JP {
            get {
                return ResourceManager.GetString("_ToolMaterial_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_ToolMinorCategory_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _ToolMinorCategory_EN {
            get {
                return ResourceManager.GetString("_ToolMinorCategory_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_ToolMinorCategory_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _ToolMinorCategory_JP {
            get {
                return ResourceManager.GetString("_ToolMinorCategory_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_ToolName_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _ToolName_EN {
            get {
                return ResourceManager.GetString("_ToolName_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_ToolName_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _ToolName_JP {
            get {
                return ResourceManager.GetString("_ToolName_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_ToolNo_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _ToolNo_EN {
            get {
                return ResourceManager.GetString("_ToolNo_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_ToolNo_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _ToolNo_JP {
            get {
                return ResourceManager.GetString("_ToolNo_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_TorqueFeature_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _TorqueFeature_EN {
            get {
                return ResourceManager.GetString("_TorqueFeature_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_TorqueFeature_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _TorqueFeature_JP {
            get {
                return ResourceManager.GetString("_TorqueFeature_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_WorkMaterial_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _WorkMaterial_EN {
            get {
                return ResourceManager.GetString("_WorkMaterial_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;_WorkMaterial_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string _WorkMaterial_JP {
            get {
                return ResourceManager.GetString("_WorkMaterial_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ChatView_1_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ChatView_1_EN {
            get {
                return ResourceManager.GetString("ChatView_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ChatView_1_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ChatView_1_JP {
            get {
                return ResourceManager.GetString("ChatView_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ChatView_2_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ChatView_2_EN {
            get {
                return ResourceManager.GetString("ChatView_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ChatView_2_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ChatView_2_JP {
            get {
                return ResourceManager.GetString("ChatView_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CommonInfoView_1_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CommonInfoView_1_EN {
            get {
                return ResourceManager.GetString("CommonInfoView_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CommonInfoView_1_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CommonInfoView_1_JP {
            get {
                return ResourceManager.GetString("CommonInfoView_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CommonInfoView_2_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CommonInfoView_2_EN {
            get {
                return ResourceManager.GetString("CommonInfoView_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CommonInfoView_2_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CommonInfoView_2_JP {
            get {
                return ResourceManager.GetString("CommonInfoView_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CommonInfoView_3_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CommonInfoView_3_EN {
            get {
                return ResourceManager.GetString("CommonInfoView_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CommonInfoView_3_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CommonInfoView_3_JP {
            get {
                return ResourceManager.GetString("CommonInfoView_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CommonInfoView_4_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CommonInfoView_4_EN {
            get {
                return ResourceManager.GetString("CommonInfoView_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CommonInfoView_4_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CommonInfoView_4_JP {
            get {
                return ResourceManager.GetString("CommonInfoView_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CommonInfoView_5_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CommonInfoView_5_EN {
            get {
                return ResourceManager.GetString("CommonInfoView_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CommonInfoView_5_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CommonInfoView_5_JP {
            get {
                return ResourceManager.GetString("CommonInfoView_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CommonInfoView_6_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CommonInfoView_6_EN {
            get {
                return ResourceManager.GetString("CommonInfoView_6_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CommonInfoView_6_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CommonInfoView_6_JP {
            get {
                return ResourceManager.GetString("CommonInfoView_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CommonInfoView_7_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CommonInfoView_7_EN {
            get {
                return ResourceManager.GetString("CommonInfoView_7_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CommonInfoView_7_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CommonInfoView_7_JP {
            get {
                return ResourceManager.GetString("CommonInfoView_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CommonInfoView_8_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CommonInfoView_8_EN {
            get {
                return ResourceManager.GetString("CommonInfoView_8_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CommonInfoView_8_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CommonInfoView_8_JP {
            get {
                return ResourceManager.GetString("CommonInfoView_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingForm_1_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingForm_1_EN {
            get {
                return ResourceManager.GetString("ConsultingForm_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingForm_1_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingForm_1_JP {
            get {
                return ResourceManager.GetString("ConsultingForm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingForm_10_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingForm_10_EN {
            get {
                return ResourceManager.GetString("ConsultingForm_10_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingForm_10_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingForm_10_JP {
            get {
                return ResourceManager.GetString("ConsultingForm_10_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingForm_2_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingForm_2_EN {
            get {
                return ResourceManager.GetString("ConsultingForm_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingForm_2_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingForm_2_JP {
            get {
                return ResourceManager.GetString("ConsultingForm_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingForm_3_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingForm_3_EN {
            get {
                return ResourceManager.GetString("ConsultingForm_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingForm_3_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingForm_3_JP {
            get {
                return ResourceManager.GetString("ConsultingForm_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingForm_4_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingForm_4_EN {
            get {
                return ResourceManager.GetString("ConsultingForm_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingForm_4_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingForm_4_JP {
            get {
                return ResourceManager.GetString("ConsultingForm_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingForm_5_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingForm_5_EN {
            get {
                return ResourceManager.GetString("ConsultingForm_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingForm_5_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingForm_5_JP {
            get {
                return ResourceManager.GetString("ConsultingForm_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingForm_6_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingForm_6_EN {
            get {
                return ResourceManager.GetString("ConsultingForm_6_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingForm_6_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingForm_6_JP {
            get {
                return ResourceManager.GetString("ConsultingForm_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingForm_7_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingForm_7_EN {
            get {
                return ResourceManager.GetString("ConsultingForm_7_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingForm_7_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingForm_7_JP {
            get {
                return ResourceManager.GetString("ConsultingForm_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingForm_8_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingForm_8_EN {
            get {
                return ResourceManager.GetString("ConsultingForm_8_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingForm_8_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingForm_8_JP {
            get {
                return ResourceManager.GetString("ConsultingForm_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingForm_9_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingForm_9_EN {
            get {
                return ResourceManager.GetString("ConsultingForm_9_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingForm_9_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingForm_9_JP {
            get {
                return ResourceManager.GetString("ConsultingForm_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_1_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_1_EN {
            get {
                return ResourceManager.GetString("ConsultingPage_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_1_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_1_JP {
            get {
                return ResourceManager.GetString("ConsultingPage_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_10_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_10_EN {
            get {
                return ResourceManager.GetString("ConsultingPage_10_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_10_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_10_JP {
            get {
                return ResourceManager.GetString("ConsultingPage_10_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_11_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_11_EN {
            get {
                return ResourceManager.GetString("ConsultingPage_11_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_11_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_11_JP {
            get {
                return ResourceManager.GetString("ConsultingPage_11_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_12_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_12_EN {
            get {
                return ResourceManager.GetString("ConsultingPage_12_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_12_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_12_JP {
            get {
                return ResourceManager.GetString("ConsultingPage_12_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_13_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_13_EN {
            get {
                return ResourceManager.GetString("ConsultingPage_13_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_13_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_13_JP {
            get {
                return ResourceManager.GetString("ConsultingPage_13_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_14_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_14_EN {
            get {
                return ResourceManager.GetString("ConsultingPage_14_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_14_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_14_JP {
            get {
                return ResourceManager.GetString("ConsultingPage_14_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_15_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_15_EN {
            get {
                return ResourceManager.GetString("ConsultingPage_15_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_15_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_15_JP {
            get {
                return ResourceManager.GetString("ConsultingPage_15_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_16_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_16_EN {
            get {
                return ResourceManager.GetString("ConsultingPage_16_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_16_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_16_JP {
            get {
                return ResourceManager.GetString("ConsultingPage_16_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_17_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_17_EN {
            get {
                return ResourceManager.GetString("ConsultingPage_17_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_17_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_17_JP {
            get {
                return ResourceManager.GetString("ConsultingPage_17_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_18_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_18_EN {
            get {
                return ResourceManager.GetString("ConsultingPage_18_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_18_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_18_JP {
            get {
                return ResourceManager.GetString("ConsultingPage_18_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_19_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_19_EN {
            get {
                return ResourceManager.GetString("ConsultingPage_19_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_19_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_19_JP {
            get {
                return ResourceManager.GetString("ConsultingPage_19_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_2_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_2_EN {
            get {
                return ResourceManager.GetString("ConsultingPage_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_2_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_2_JP {
            get {
                return ResourceManager.GetString("ConsultingPage_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_20_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_20_EN {
            get {
                return ResourceManager.GetString("ConsultingPage_20_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_20_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_20_JP {
            get {
                return ResourceManager.GetString("ConsultingPage_20_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_21_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_21_EN {
            get {
                return ResourceManager.GetString("ConsultingPage_21_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_21_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_21_JP {
            get {
                return ResourceManager.GetString("ConsultingPage_21_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_22_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_22_EN {
            get {
                return ResourceManager.GetString("ConsultingPage_22_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_22_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_22_JP {
            get {
                return ResourceManager.GetString("ConsultingPage_22_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_23_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_23_EN {
            get {
                return ResourceManager.GetString("ConsultingPage_23_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_23_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_23_JP {
            get {
                return ResourceManager.GetString("ConsultingPage_23_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_24_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_24_EN {
            get {
                return ResourceManager.GetString("ConsultingPage_24_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_24_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_24_JP {
            get {
                return ResourceManager.GetString("ConsultingPage_24_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_25_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_25_EN {
            get {
                return ResourceManager.GetString("ConsultingPage_25_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_25_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_25_JP {
            get {
                return ResourceManager.GetString("ConsultingPage_25_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_26_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_26_EN {
            get {
                return ResourceManager.GetString("ConsultingPage_26_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_26_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_26_JP {
            get {
                return ResourceManager.GetString("ConsultingPage_26_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_27_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_27_EN {
            get {
                return ResourceManager.GetString("ConsultingPage_27_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_27_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_27_JP {
            get {
                return ResourceManager.GetString("ConsultingPage_27_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_28_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_28_EN {
            get {
                return ResourceManager.GetString("ConsultingPage_28_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_28_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_28_JP {
            get {
                return ResourceManager.GetString("ConsultingPage_28_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_29_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_29_EN {
            get {
                return ResourceManager.GetString("ConsultingPage_29_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_29_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_29_JP {
            get {
                return ResourceManager.GetString("ConsultingPage_29_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_3_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_3_EN {
            get {
                return ResourceManager.GetString("ConsultingPage_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_3_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_3_JP {
            get {
                return ResourceManager.GetString("ConsultingPage_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_30_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_30_EN {
            get {
                return ResourceManager.GetString("ConsultingPage_30_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_30_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_30_JP {
            get {
                return ResourceManager.GetString("ConsultingPage_30_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_4_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_4_EN {
            get {
                return ResourceManager.GetString("ConsultingPage_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_4_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_4_JP {
            get {
                return ResourceManager.GetString("ConsultingPage_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_5_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_5_EN {
            get {
                return ResourceManager.GetString("ConsultingPage_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_5_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_5_JP {
            get {
                return ResourceManager.GetString("ConsultingPage_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_6_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_6_EN {
            get {
                return ResourceManager.GetString("ConsultingPage_6_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_6_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_6_JP {
            get {
                return ResourceManager.GetString("ConsultingPage_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_7_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_7_EN {
            get {
                return ResourceManager.GetString("ConsultingPage_7_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_7_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_7_JP {
            get {
                return ResourceManager.GetString("ConsultingPage_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_8_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_8_EN {
            get {
                return ResourceManager.GetString("ConsultingPage_8_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_8_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_8_JP {
            get {
                return ResourceManager.GetString("ConsultingPage_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_9_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_9_EN {
            get {
                return ResourceManager.GetString("ConsultingPage_9_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingPage_9_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingPage_9_JP {
            get {
                return ResourceManager.GetString("ConsultingPage_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSelectForm_1_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSelectForm_1_EN {
            get {
                return ResourceManager.GetString("ConsultingSelectForm_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSelectForm_1_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSelectForm_1_JP {
            get {
                return ResourceManager.GetString("ConsultingSelectForm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSelectForm_10_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSelectForm_10_EN {
            get {
                return ResourceManager.GetString("ConsultingSelectForm_10_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSelectForm_10_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSelectForm_10_JP {
            get {
                return ResourceManager.GetString("ConsultingSelectForm_10_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSelectForm_11_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSelectForm_11_EN {
            get {
                return ResourceManager.GetString("ConsultingSelectForm_11_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSelectForm_11_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSelectForm_11_JP {
            get {
                return ResourceManager.GetString("ConsultingSelectForm_11_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSelectForm_12_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSelectForm_12_EN {
            get {
                return ResourceManager.GetString("ConsultingSelectForm_12_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSelectForm_12_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSelectForm_12_JP {
            get {
                return ResourceManager.GetString("ConsultingSelectForm_12_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSelectForm_2_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSelectForm_2_EN {
            get {
                return ResourceManager.GetString("ConsultingSelectForm_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSelectForm_2_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSelectForm_2_JP {
            get {
                return ResourceManager.GetString("ConsultingSelectForm_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSelectForm_3_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSelectForm_3_EN {
            get {
                return ResourceManager.GetString("ConsultingSelectForm_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSelectForm_3_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSelectForm_3_JP {
            get {
                return ResourceManager.GetString("ConsultingSelectForm_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSelectForm_4_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSelectForm_4_EN {
            get {
                return ResourceManager.GetString("ConsultingSelectForm_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSelectForm_4_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSelectForm_4_JP {
            get {
                return ResourceManager.GetString("ConsultingSelectForm_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSelectForm_5_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSelectForm_5_EN {
            get {
                return ResourceManager.GetString("ConsultingSelectForm_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSelectForm_5_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSelectForm_5_JP {
            get {
                return ResourceManager.GetString("ConsultingSelectForm_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSelectForm_6_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSelectForm_6_EN {
            get {
                return ResourceManager.GetString("ConsultingSelectForm_6_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSelectForm_6_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSelectForm_6_JP {
            get {
                return ResourceManager.GetString("ConsultingSelectForm_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSelectForm_7_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSelectForm_7_EN {
            get {
                return ResourceManager.GetString("ConsultingSelectForm_7_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSelectForm_7_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSelectForm_7_JP {
            get {
                return ResourceManager.GetString("ConsultingSelectForm_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSelectForm_8_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSelectForm_8_EN {
            get {
                return ResourceManager.GetString("ConsultingSelectForm_8_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSelectForm_8_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSelectForm_8_JP {
            get {
                return ResourceManager.GetString("ConsultingSelectForm_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSelectForm_9_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSelectForm_9_EN {
            get {
                return ResourceManager.GetString("ConsultingSelectForm_9_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSelectForm_9_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSelectForm_9_JP {
            get {
                return ResourceManager.GetString("ConsultingSelectForm_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_1_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_1_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_1_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_1_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_10_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_10_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_10_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_10_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_10_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_10_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_11_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_11_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_11_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_11_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_11_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_11_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_12_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_12_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_12_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_12_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_12_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_12_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_13_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_13_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_13_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_13_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_13_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_13_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_14_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_14_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_14_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_14_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_14_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_14_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_15_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_15_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_15_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_15_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_15_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_15_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_16_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_16_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_16_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_16_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_16_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_16_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_17_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_17_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_17_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_17_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_17_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_17_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_18_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_18_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_18_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_18_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_18_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_18_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_19_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_19_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_19_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_19_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_19_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_19_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_2_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_2_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_2_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_2_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_20_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_20_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_20_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_20_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_20_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_20_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_21_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_21_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_21_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_21_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_21_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_21_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_22_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_22_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_22_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_22_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_22_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_22_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_23_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_23_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_23_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_23_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_23_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_23_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_24_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_24_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_24_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_24_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_24_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_24_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_25_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_25_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_25_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_25_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_25_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_25_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_26_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_26_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_26_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_26_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_26_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_26_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_27_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_27_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_27_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_27_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_27_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_27_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_28_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_28_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_28_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_28_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_28_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_28_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_29_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_29_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_29_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_29_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_29_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_29_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_3_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_3_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_3_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_3_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_30_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_30_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_30_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_30_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_30_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_30_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_31_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_31_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_31_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_31_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_31_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_31_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_32_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_32_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_32_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_32_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_32_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_32_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_33_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_33_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_33_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_33_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_33_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_33_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_34_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_34_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_34_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_34_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_34_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_34_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_35_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_35_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_35_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_35_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_35_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_35_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_36_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_36_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_36_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_36_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_36_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_36_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_37_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_37_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_37_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_37_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_37_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_37_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_38_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_38_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_38_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_38_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_38_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_38_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_39_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_39_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_39_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_39_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_39_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_39_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_4_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_4_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_4_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_4_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_40_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_40_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_40_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_40_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_40_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_40_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_41_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_41_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_41_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_41_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_41_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_41_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_42_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_42_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_42_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_42_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_42_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_42_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_43_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_43_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_43_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_43_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_43_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_43_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_44_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_44_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_44_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_44_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_44_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_44_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_45_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_45_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_45_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_45_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_45_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_45_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_46_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_46_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_46_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_46_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_46_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_46_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_47_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_47_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_47_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_47_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_47_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_47_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_48_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_48_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_48_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_48_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_48_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_48_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_49_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_49_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_49_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_49_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_49_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_49_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_5_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_5_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_5_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_5_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_50_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_50_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_50_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_50_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_50_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_50_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_51_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_51_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_51_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_51_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_51_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_51_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_6_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_6_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_6_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_6_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_6_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_7_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_7_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_7_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_7_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_7_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_8_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_8_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_8_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_8_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_8_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_9_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_9_EN {
            get {
                return ResourceManager.GetString("ConsultingSeq_9_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ConsultingSeq_9_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ConsultingSeq_9_JP {
            get {
                return ResourceManager.GetString("ConsultingSeq_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_1_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_1_EN {
            get {
                return ResourceManager.GetString("CurrentInfoView_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_1_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_1_JP {
            get {
                return ResourceManager.GetString("CurrentInfoView_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_10_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_10_EN {
            get {
                return ResourceManager.GetString("CurrentInfoView_10_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_10_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_10_JP {
            get {
                return ResourceManager.GetString("CurrentInfoView_10_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_11_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_11_EN {
            get {
                return ResourceManager.GetString("CurrentInfoView_11_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_11_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_11_JP {
            get {
                return ResourceManager.GetString("CurrentInfoView_11_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_12_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_12_EN {
            get {
                return ResourceManager.GetString("CurrentInfoView_12_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_12_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_12_JP {
            get {
                return ResourceManager.GetString("CurrentInfoView_12_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_13_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_13_EN {
            get {
                return ResourceManager.GetString("CurrentInfoView_13_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_13_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_13_JP {
            get {
                return ResourceManager.GetString("CurrentInfoView_13_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_14_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_14_EN {
            get {
                return ResourceManager.GetString("CurrentInfoView_14_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_14_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_14_JP {
            get {
                return ResourceManager.GetString("CurrentInfoView_14_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_15_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_15_EN {
            get {
                return ResourceManager.GetString("CurrentInfoView_15_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_15_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_15_JP {
            get {
                return ResourceManager.GetString("CurrentInfoView_15_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_16_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_16_EN {
            get {
                return ResourceManager.GetString("CurrentInfoView_16_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_16_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_16_JP {
            get {
                return ResourceManager.GetString("CurrentInfoView_16_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_17_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_17_EN {
            get {
                return ResourceManager.GetString("CurrentInfoView_17_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_17_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_17_JP {
            get {
                return ResourceManager.GetString("CurrentInfoView_17_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_18_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_18_EN {
            get {
                return ResourceManager.GetString("CurrentInfoView_18_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_18_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_18_JP {
            get {
                return ResourceManager.GetString("CurrentInfoView_18_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_19_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_19_EN {
            get {
                return ResourceManager.GetString("CurrentInfoView_19_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_19_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_19_JP {
            get {
                return ResourceManager.GetString("CurrentInfoView_19_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_2_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_2_EN {
            get {
                return ResourceManager.GetString("CurrentInfoView_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_2_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_2_JP {
            get {
                return ResourceManager.GetString("CurrentInfoView_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_20_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_20_EN {
            get {
                return ResourceManager.GetString("CurrentInfoView_20_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_20_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_20_JP {
            get {
                return ResourceManager.GetString("CurrentInfoView_20_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_21_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_21_EN {
            get {
                return ResourceManager.GetString("CurrentInfoView_21_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_21_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_21_JP {
            get {
                return ResourceManager.GetString("CurrentInfoView_21_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_22_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_22_EN {
            get {
                return ResourceManager.GetString("CurrentInfoView_22_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_22_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_22_JP {
            get {
                return ResourceManager.GetString("CurrentInfoView_22_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_23_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_23_EN {
            get {
                return ResourceManager.GetString("CurrentInfoView_23_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_23_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_23_JP {
            get {
                return ResourceManager.GetString("CurrentInfoView_23_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_24_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_24_EN {
            get {
                return ResourceManager.GetString("CurrentInfoView_24_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_24_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_24_JP {
            get {
                return ResourceManager.GetString("CurrentInfoView_24_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_25_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_25_EN {
            get {
                return ResourceManager.GetString("CurrentInfoView_25_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_25_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_25_JP {
            get {
                return ResourceManager.GetString("CurrentInfoView_25_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_26_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_26_EN {
            get {
                return ResourceManager.GetString("CurrentInfoView_26_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_26_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_26_JP {
            get {
                return ResourceManager.GetString("CurrentInfoView_26_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_27_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_27_EN {
            get {
                return ResourceManager.GetString("CurrentInfoView_27_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_27_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_27_JP {
            get {
                return ResourceManager.GetString("CurrentInfoView_27_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_28_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_28_EN {
            get {
                return ResourceManager.GetString("CurrentInfoView_28_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_28_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_28_JP {
            get {
                return ResourceManager.GetString("CurrentInfoView_28_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_3_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_3_EN {
            get {
                return ResourceManager.GetString("CurrentInfoView_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_3_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_3_JP {
            get {
                return ResourceManager.GetString("CurrentInfoView_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_4_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_4_EN {
            get {
                return ResourceManager.GetString("CurrentInfoView_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_4_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_4_JP {
            get {
                return ResourceManager.GetString("CurrentInfoView_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_5_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_5_EN {
            get {
                return ResourceManager.GetString("CurrentInfoView_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_5_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_5_JP {
            get {
                return ResourceManager.GetString("CurrentInfoView_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_6_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_6_EN {
            get {
                return ResourceManager.GetString("CurrentInfoView_6_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_6_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_6_JP {
            get {
                return ResourceManager.GetString("CurrentInfoView_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_7_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_7_EN {
            get {
                return ResourceManager.GetString("CurrentInfoView_7_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_7_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_7_JP {
            get {
                return ResourceManager.GetString("CurrentInfoView_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_8_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_8_EN {
            get {
                return ResourceManager.GetString("CurrentInfoView_8_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_8_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_8_JP {
            get {
                return ResourceManager.GetString("CurrentInfoView_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_9_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_9_EN {
            get {
                return ResourceManager.GetString("CurrentInfoView_9_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;CurrentInfoView_9_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string CurrentInfoView_9_JP {
            get {
                return ResourceManager.GetString("CurrentInfoView_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;FileInfosView_1_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string FileInfosView_1_EN {
            get {
                return ResourceManager.GetString("FileInfosView_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;FileInfosView_1_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string FileInfosView_1_JP {
            get {
                return ResourceManager.GetString("FileInfosView_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;HistoryForm_1_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string HistoryForm_1_EN {
            get {
                return ResourceManager.GetString("HistoryForm_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;HistoryForm_1_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string HistoryForm_1_JP {
            get {
                return ResourceManager.GetString("HistoryForm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;HistoryForm_2_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string HistoryForm_2_EN {
            get {
                return ResourceManager.GetString("HistoryForm_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;HistoryForm_2_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string HistoryForm_2_JP {
            get {
                return ResourceManager.GetString("HistoryForm_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ItemInfoView_1_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ItemInfoView_1_EN {
            get {
                return ResourceManager.GetString("ItemInfoView_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ItemInfoView_1_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ItemInfoView_1_JP {
            get {
                return ResourceManager.GetString("ItemInfoView_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;McProcessPage_1_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string McProcessPage_1_EN {
            get {
                return ResourceManager.GetString("McProcessPage_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;McProcessPage_1_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string McProcessPage_1_JP {
            get {
                return ResourceManager.GetString("McProcessPage_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;McProcessPage_10_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string McProcessPage_10_EN {
            get {
                return ResourceManager.GetString("McProcessPage_10_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;McProcessPage_10_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string McProcessPage_10_JP {
            get {
                return ResourceManager.GetString("McProcessPage_10_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;McProcessPage_11_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string McProcessPage_11_EN {
            get {
                return ResourceManager.GetString("McProcessPage_11_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;McProcessPage_11_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string McProcessPage_11_JP {
            get {
                return ResourceManager.GetString("McProcessPage_11_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;McProcessPage_12_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string McProcessPage_12_EN {
            get {
                return ResourceManager.GetString("McProcessPage_12_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;McProcessPage_12_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string McProcessPage_12_JP {
            get {
                return ResourceManager.GetString("McProcessPage_12_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;McProcessPage_13_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string McProcessPage_13_EN {
            get {
                return ResourceManager.GetString("McProcessPage_13_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;McProcessPage_13_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string McProcessPage_13_JP {
            get {
                return ResourceManager.GetString("McProcessPage_13_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;McProcessPage_2_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string McProcessPage_2_EN {
            get {
                return ResourceManager.GetString("McProcessPage_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;McProcessPage_2_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string McProcessPage_2_JP {
            get {
                return ResourceManager.GetString("McProcessPage_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;McProcessPage_3_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string McProcessPage_3_EN {
            get {
                return ResourceManager.GetString("McProcessPage_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;McProcessPage_3_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string McProcessPage_3_JP {
            get {
                return ResourceManager.GetString("McProcessPage_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;McProcessPage_4_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string McProcessPage_4_EN {
            get {
                return ResourceManager.GetString("McProcessPage_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;McProcessPage_4_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string McProcessPage_4_JP {
            get {
                return ResourceManager.GetString("McProcessPage_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;McProcessPage_5_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string McProcessPage_5_EN {
            get {
                return ResourceManager.GetString("McProcessPage_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;McProcessPage_5_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string McProcessPage_5_JP {
            get {
                return ResourceManager.GetString("McProcessPage_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;McProcessPage_6_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string McProcessPage_6_EN {
            get {
                return ResourceManager.GetString("McProcessPage_6_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;McProcessPage_6_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string McProcessPage_6_JP {
            get {
                return ResourceManager.GetString("McProcessPage_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;McProcessPage_7_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string McProcessPage_7_EN {
            get {
                return ResourceManager.GetString("McProcessPage_7_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;McProcessPage_7_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string McProcessPage_7_JP {
            get {
                return ResourceManager.GetString("McProcessPage_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;McProcessPage_8_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string McProcessPage_8_EN {
            get {
                return ResourceManager.GetString("McProcessPage_8_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;McProcessPage_8_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string McProcessPage_8_JP {
            get {
                return ResourceManager.GetString("McProcessPage_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;McProcessPage_9_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string McProcessPage_9_EN {
            get {
                return ResourceManager.GetString("McProcessPage_9_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;McProcessPage_9_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string McProcessPage_9_JP {
            get {
                return ResourceManager.GetString("McProcessPage_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;PageBase_1_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string PageBase_1_EN {
            get {
                return ResourceManager.GetString("PageBase_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;PageBase_1_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string PageBase_1_JP {
            get {
                return ResourceManager.GetString("PageBase_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;PrgRowPage_1_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string PrgRowPage_1_EN {
            get {
                return ResourceManager.GetString("PrgRowPage_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;PrgRowPage_1_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string PrgRowPage_1_JP {
            get {
                return ResourceManager.GetString("PrgRowPage_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;PrgRowPage_2_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string PrgRowPage_2_EN {
            get {
                return ResourceManager.GetString("PrgRowPage_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;PrgRowPage_2_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string PrgRowPage_2_JP {
            get {
                return ResourceManager.GetString("PrgRowPage_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProcessConfigPage_1_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProcessConfigPage_1_EN {
            get {
                return ResourceManager.GetString("ProcessConfigPage_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProcessConfigPage_1_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProcessConfigPage_1_JP {
            get {
                return ResourceManager.GetString("ProcessConfigPage_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProcessConfigPage_2_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProcessConfigPage_2_EN {
            get {
                return ResourceManager.GetString("ProcessConfigPage_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProcessConfigPage_2_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProcessConfigPage_2_JP {
            get {
                return ResourceManager.GetString("ProcessConfigPage_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_1_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_1_EN {
            get {
                return ResourceManager.GetString("ProposalInfoView_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_1_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_1_JP {
            get {
                return ResourceManager.GetString("ProposalInfoView_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_10_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_10_EN {
            get {
                return ResourceManager.GetString("ProposalInfoView_10_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_10_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_10_JP {
            get {
                return ResourceManager.GetString("ProposalInfoView_10_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_11_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_11_EN {
            get {
                return ResourceManager.GetString("ProposalInfoView_11_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_11_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_11_JP {
            get {
                return ResourceManager.GetString("ProposalInfoView_11_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_12_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_12_EN {
            get {
                return ResourceManager.GetString("ProposalInfoView_12_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_12_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_12_JP {
            get {
                return ResourceManager.GetString("ProposalInfoView_12_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_13_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_13_EN {
            get {
                return ResourceManager.GetString("ProposalInfoView_13_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_13_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_13_JP {
            get {
                return ResourceManager.GetString("ProposalInfoView_13_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_14_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_14_EN {
            get {
                return ResourceManager.GetString("ProposalInfoView_14_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_14_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_14_JP {
            get {
                return ResourceManager.GetString("ProposalInfoView_14_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_15_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_15_EN {
            get {
                return ResourceManager.GetString("ProposalInfoView_15_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_15_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_15_JP {
            get {
                return ResourceManager.GetString("ProposalInfoView_15_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_16_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_16_EN {
            get {
                return ResourceManager.GetString("ProposalInfoView_16_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_16_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_16_JP {
            get {
                return ResourceManager.GetString("ProposalInfoView_16_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_17_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_17_EN {
            get {
                return ResourceManager.GetString("ProposalInfoView_17_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_17_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_17_JP {
            get {
                return ResourceManager.GetString("ProposalInfoView_17_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_18_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_18_EN {
            get {
                return ResourceManager.GetString("ProposalInfoView_18_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_18_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_18_JP {
            get {
                return ResourceManager.GetString("ProposalInfoView_18_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_19_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_19_EN {
            get {
                return ResourceManager.GetString("ProposalInfoView_19_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_19_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_19_JP {
            get {
                return ResourceManager.GetString("ProposalInfoView_19_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_2_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_2_EN {
            get {
                return ResourceManager.GetString("ProposalInfoView_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_2_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_2_JP {
            get {
                return ResourceManager.GetString("ProposalInfoView_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_20_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_20_EN {
            get {
                return ResourceManager.GetString("ProposalInfoView_20_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_20_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_20_JP {
            get {
                return ResourceManager.GetString("ProposalInfoView_20_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_21_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_21_EN {
            get {
                return ResourceManager.GetString("ProposalInfoView_21_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_21_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_21_JP {
            get {
                return ResourceManager.GetString("ProposalInfoView_21_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_22_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_22_EN {
            get {
                return ResourceManager.GetString("ProposalInfoView_22_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_22_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_22_JP {
            get {
                return ResourceManager.GetString("ProposalInfoView_22_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_23_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_23_EN {
            get {
                return ResourceManager.GetString("ProposalInfoView_23_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_23_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_23_JP {
            get {
                return ResourceManager.GetString("ProposalInfoView_23_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_24_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_24_EN {
            get {
                return ResourceManager.GetString("ProposalInfoView_24_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_24_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_24_JP {
            get {
                return ResourceManager.GetString("ProposalInfoView_24_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_25_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_25_EN {
            get {
                return ResourceManager.GetString("ProposalInfoView_25_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_25_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_25_JP {
            get {
                return ResourceManager.GetString("ProposalInfoView_25_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_26_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_26_EN {
            get {
                return ResourceManager.GetString("ProposalInfoView_26_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_26_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_26_JP {
            get {
                return ResourceManager.GetString("ProposalInfoView_26_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_3_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_3_EN {
            get {
                return ResourceManager.GetString("ProposalInfoView_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_3_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_3_JP {
            get {
                return ResourceManager.GetString("ProposalInfoView_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_4_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_4_EN {
            get {
                return ResourceManager.GetString("ProposalInfoView_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_4_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_4_JP {
            get {
                return ResourceManager.GetString("ProposalInfoView_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_5_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_5_EN {
            get {
                return ResourceManager.GetString("ProposalInfoView_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_5_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_5_JP {
            get {
                return ResourceManager.GetString("ProposalInfoView_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_6_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_6_EN {
            get {
                return ResourceManager.GetString("ProposalInfoView_6_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_6_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_6_JP {
            get {
                return ResourceManager.GetString("ProposalInfoView_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_7_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_7_EN {
            get {
                return ResourceManager.GetString("ProposalInfoView_7_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_7_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_7_JP {
            get {
                return ResourceManager.GetString("ProposalInfoView_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_8_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_8_EN {
            get {
                return ResourceManager.GetString("ProposalInfoView_8_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_8_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_8_JP {
            get {
                return ResourceManager.GetString("ProposalInfoView_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_9_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_9_EN {
            get {
                return ResourceManager.GetString("ProposalInfoView_9_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalInfoView_9_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalInfoView_9_JP {
            get {
                return ResourceManager.GetString("ProposalInfoView_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalPage_1_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalPage_1_EN {
            get {
                return ResourceManager.GetString("ProposalPage_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalPage_1_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalPage_1_JP {
            get {
                return ResourceManager.GetString("ProposalPage_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalPage_2_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalPage_2_EN {
            get {
                return ResourceManager.GetString("ProposalPage_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalPage_2_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalPage_2_JP {
            get {
                return ResourceManager.GetString("ProposalPage_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalPage_3_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalPage_3_EN {
            get {
                return ResourceManager.GetString("ProposalPage_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ProposalPage_3_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ProposalPage_3_JP {
            get {
                return ResourceManager.GetString("ProposalPage_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;RecipientMailsForm_1_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string RecipientMailsForm_1_EN {
            get {
                return ResourceManager.GetString("RecipientMailsForm_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;RecipientMailsForm_1_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string RecipientMailsForm_1_JP {
            get {
                return ResourceManager.GetString("RecipientMailsForm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;RecipientMailsForm_2_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string RecipientMailsForm_2_EN {
            get {
                return ResourceManager.GetString("RecipientMailsForm_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;RecipientMailsForm_2_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string RecipientMailsForm_2_JP {
            get {
                return ResourceManager.GetString("RecipientMailsForm_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;RecipientMailsForm_3_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string RecipientMailsForm_3_EN {
            get {
                return ResourceManager.GetString("RecipientMailsForm_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;RecipientMailsForm_3_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string RecipientMailsForm_3_JP {
            get {
                return ResourceManager.GetString("RecipientMailsForm_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;RecipientMailsForm_4_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string RecipientMailsForm_4_EN {
            get {
                return ResourceManager.GetString("RecipientMailsForm_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;RecipientMailsForm_4_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string RecipientMailsForm_4_JP {
            get {
                return ResourceManager.GetString("RecipientMailsForm_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;RegistProposalToolForm_1_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string RegistProposalToolForm_1_EN {
            get {
                return ResourceManager.GetString("RegistProposalToolForm_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;RegistProposalToolForm_1_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string RegistProposalToolForm_1_JP {
            get {
                return ResourceManager.GetString("RegistProposalToolForm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;RegistProposalToolForm_2_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string RegistProposalToolForm_2_EN {
            get {
                return ResourceManager.GetString("RegistProposalToolForm_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;RegistProposalToolForm_2_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string RegistProposalToolForm_2_JP {
            get {
                return ResourceManager.GetString("RegistProposalToolForm_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;RegistProposalToolForm_3_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string RegistProposalToolForm_3_EN {
            get {
                return ResourceManager.GetString("RegistProposalToolForm_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;RegistProposalToolForm_3_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string RegistProposalToolForm_3_JP {
            get {
                return ResourceManager.GetString("RegistProposalToolForm_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;RegistProposalToolForm_4_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string RegistProposalToolForm_4_EN {
            get {
                return ResourceManager.GetString("RegistProposalToolForm_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;RegistProposalToolForm_4_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string RegistProposalToolForm_4_JP {
            get {
                return ResourceManager.GetString("RegistProposalToolForm_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ShareInfoView_1_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ShareInfoView_1_EN {
            get {
                return ResourceManager.GetString("ShareInfoView_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ShareInfoView_1_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ShareInfoView_1_JP {
            get {
                return ResourceManager.GetString("ShareInfoView_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ShareInfoView_2_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ShareInfoView_2_EN {
            get {
                return ResourceManager.GetString("ShareInfoView_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ShareInfoView_2_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ShareInfoView_2_JP {
            get {
                return ResourceManager.GetString("ShareInfoView_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ShareInfoView_3_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ShareInfoView_3_EN {
            get {
                return ResourceManager.GetString("ShareInfoView_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ShareInfoView_3_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ShareInfoView_3_JP {
            get {
                return ResourceManager.GetString("ShareInfoView_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ShareInfoView_4_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ShareInfoView_4_EN {
            get {
                return ResourceManager.GetString("ShareInfoView_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ShareInfoView_4_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ShareInfoView_4_JP {
            get {
                return ResourceManager.GetString("ShareInfoView_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ShareInfoView_5_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ShareInfoView_5_EN {
            get {
                return ResourceManager.GetString("ShareInfoView_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ShareInfoView_5_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ShareInfoView_5_JP {
            get {
                return ResourceManager.GetString("ShareInfoView_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ShareInfoView_6_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ShareInfoView_6_EN {
            get {
                return ResourceManager.GetString("ShareInfoView_6_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ShareInfoView_6_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ShareInfoView_6_JP {
            get {
                return ResourceManager.GetString("ShareInfoView_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ShareInfoView_7_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ShareInfoView_7_EN {
            get {
                return ResourceManager.GetString("ShareInfoView_7_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ShareInfoView_7_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ShareInfoView_7_JP {
            get {
                return ResourceManager.GetString("ShareInfoView_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ShareInfoView_8_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ShareInfoView_8_EN {
            get {
                return ResourceManager.GetString("ShareInfoView_8_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ShareInfoView_8_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ShareInfoView_8_JP {
            get {
                return ResourceManager.GetString("ShareInfoView_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;SinglePageForm_1_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string SinglePageForm_1_EN {
            get {
                return ResourceManager.GetString("SinglePageForm_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;SinglePageForm_1_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string SinglePageForm_1_JP {
            get {
                return ResourceManager.GetString("SinglePageForm_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;SinglePageForm_2_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string SinglePageForm_2_EN {
            get {
                return ResourceManager.GetString("SinglePageForm_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;SinglePageForm_2_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string SinglePageForm_2_JP {
            get {
                return ResourceManager.GetString("SinglePageForm_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;StartPage_1_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string StartPage_1_EN {
            get {
                return ResourceManager.GetString("StartPage_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;StartPage_1_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string StartPage_1_JP {
            get {
                return ResourceManager.GetString("StartPage_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;StartPage_2_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string StartPage_2_EN {
            get {
                return ResourceManager.GetString("StartPage_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;StartPage_2_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string StartPage_2_JP {
            get {
                return ResourceManager.GetString("StartPage_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;StartPage_3_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string StartPage_3_EN {
            get {
                return ResourceManager.GetString("StartPage_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;StartPage_3_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string StartPage_3_JP {
            get {
                return ResourceManager.GetString("StartPage_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;StartPage_4_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string StartPage_4_EN {
            get {
                return ResourceManager.GetString("StartPage_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;StartPage_4_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string StartPage_4_JP {
            get {
                return ResourceManager.GetString("StartPage_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ThemePage_1_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ThemePage_1_EN {
            get {
                return ResourceManager.GetString("ThemePage_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ThemePage_1_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ThemePage_1_JP {
            get {
                return ResourceManager.GetString("ThemePage_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ThemePage_2_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ThemePage_2_EN {
            get {
                return ResourceManager.GetString("ThemePage_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ThemePage_2_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ThemePage_2_JP {
            get {
                return ResourceManager.GetString("ThemePage_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ThemePage_3_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ThemePage_3_EN {
            get {
                return ResourceManager.GetString("ThemePage_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ThemePage_3_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ThemePage_3_JP {
            get {
                return ResourceManager.GetString("ThemePage_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ThemePage_4_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ThemePage_4_EN {
            get {
                return ResourceManager.GetString("ThemePage_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ThemePage_4_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ThemePage_4_JP {
            get {
                return ResourceManager.GetString("ThemePage_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolConsultingProcessConfigInfoMixIn_1_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolConsultingProcessConfigInfoMixIn_1_EN {
            get {
                return ResourceManager.GetString("ToolConsultingProcessConfigInfoMixIn_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolConsultingProcessConfigInfoMixIn_1_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolConsultingProcessConfigInfoMixIn_1_JP {
            get {
                return ResourceManager.GetString("ToolConsultingProcessConfigInfoMixIn_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_1_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_1_EN {
            get {
                return ResourceManager.GetString("ToolPage_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_1_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_1_JP {
            get {
                return ResourceManager.GetString("ToolPage_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_10_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_10_EN {
            get {
                return ResourceManager.GetString("ToolPage_10_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_10_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_10_JP {
            get {
                return ResourceManager.GetString("ToolPage_10_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_11_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_11_EN {
            get {
                return ResourceManager.GetString("ToolPage_11_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_11_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_11_JP {
            get {
                return ResourceManager.GetString("ToolPage_11_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_12_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_12_EN {
            get {
                return ResourceManager.GetString("ToolPage_12_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_12_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_12_JP {
            get {
                return ResourceManager.GetString("ToolPage_12_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_13_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_13_EN {
            get {
                return ResourceManager.GetString("ToolPage_13_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_13_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_13_JP {
            get {
                return ResourceManager.GetString("ToolPage_13_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_14_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_14_EN {
            get {
                return ResourceManager.GetString("ToolPage_14_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_14_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_14_JP {
            get {
                return ResourceManager.GetString("ToolPage_14_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_15_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_15_EN {
            get {
                return ResourceManager.GetString("ToolPage_15_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_15_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_15_JP {
            get {
                return ResourceManager.GetString("ToolPage_15_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_16_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_16_EN {
            get {
                return ResourceManager.GetString("ToolPage_16_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_16_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_16_JP {
            get {
                return ResourceManager.GetString("ToolPage_16_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_17_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_17_EN {
            get {
                return ResourceManager.GetString("ToolPage_17_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_17_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_17_JP {
            get {
                return ResourceManager.GetString("ToolPage_17_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_18_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_18_EN {
            get {
                return ResourceManager.GetString("ToolPage_18_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_18_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_18_JP {
            get {
                return ResourceManager.GetString("ToolPage_18_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_2_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_2_EN {
            get {
                return ResourceManager.GetString("ToolPage_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_2_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_2_JP {
            get {
                return ResourceManager.GetString("ToolPage_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_3_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_3_EN {
            get {
                return ResourceManager.GetString("ToolPage_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_3_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_3_JP {
            get {
                return ResourceManager.GetString("ToolPage_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_4_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_4_EN {
            get {
                return ResourceManager.GetString("ToolPage_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_4_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_4_JP {
            get {
                return ResourceManager.GetString("ToolPage_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_5_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_5_EN {
            get {
                return ResourceManager.GetString("ToolPage_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_5_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_5_JP {
            get {
                return ResourceManager.GetString("ToolPage_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_6_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_6_EN {
            get {
                return ResourceManager.GetString("ToolPage_6_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_6_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_6_JP {
            get {
                return ResourceManager.GetString("ToolPage_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_7_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_7_EN {
            get {
                return ResourceManager.GetString("ToolPage_7_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_7_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_7_JP {
            get {
                return ResourceManager.GetString("ToolPage_7_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_8_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_8_EN {
            get {
                return ResourceManager.GetString("ToolPage_8_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_8_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_8_JP {
            get {
                return ResourceManager.GetString("ToolPage_8_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_9_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_9_EN {
            get {
                return ResourceManager.GetString("ToolPage_9_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ToolPage_9_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ToolPage_9_JP {
            get {
                return ResourceManager.GetString("ToolPage_9_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;TrialInfoView_1_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string TrialInfoView_1_EN {
            get {
                return ResourceManager.GetString("TrialInfoView_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;TrialInfoView_1_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string TrialInfoView_1_JP {
            get {
                return ResourceManager.GetString("TrialInfoView_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;TrialInfoView_2_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string TrialInfoView_2_EN {
            get {
                return ResourceManager.GetString("TrialInfoView_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;TrialInfoView_2_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string TrialInfoView_2_JP {
            get {
                return ResourceManager.GetString("TrialInfoView_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;TrialInfoView_3_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string TrialInfoView_3_EN {
            get {
                return ResourceManager.GetString("TrialInfoView_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;TrialInfoView_3_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string TrialInfoView_3_JP {
            get {
                return ResourceManager.GetString("TrialInfoView_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;TrialInfoView_4_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string TrialInfoView_4_EN {
            get {
                return ResourceManager.GetString("TrialInfoView_4_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;TrialInfoView_4_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string TrialInfoView_4_JP {
            get {
                return ResourceManager.GetString("TrialInfoView_4_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;TrialInfoView_5_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string TrialInfoView_5_EN {
            get {
                return ResourceManager.GetString("TrialInfoView_5_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;TrialInfoView_5_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string TrialInfoView_5_JP {
            get {
                return ResourceManager.GetString("TrialInfoView_5_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;TrialInfoView_6_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string TrialInfoView_6_EN {
            get {
                return ResourceManager.GetString("TrialInfoView_6_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;TrialInfoView_6_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string TrialInfoView_6_JP {
            get {
                return ResourceManager.GetString("TrialInfoView_6_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;TrialPage_1_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string TrialPage_1_EN {
            get {
                return ResourceManager.GetString("TrialPage_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;TrialPage_1_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string TrialPage_1_JP {
            get {
                return ResourceManager.GetString("TrialPage_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;TrialPage_2_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string TrialPage_2_EN {
            get {
                return ResourceManager.GetString("TrialPage_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;TrialPage_2_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string TrialPage_2_JP {
            get {
                return ResourceManager.GetString("TrialPage_2_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;TrialPage_3_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string TrialPage_3_EN {
            get {
                return ResourceManager.GetString("TrialPage_3_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;TrialPage_3_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string TrialPage_3_JP {
            get {
                return ResourceManager.GetString("TrialPage_3_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ViewerPlugin_1_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ViewerPlugin_1_EN {
            get {
                return ResourceManager.GetString("ViewerPlugin_1_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ViewerPlugin_1_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ViewerPlugin_1_JP {
            get {
                return ResourceManager.GetString("ViewerPlugin_1_JP", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ViewerPlugin_2_EN&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ViewerPlugin_2_EN {
            get {
                return ResourceManager.GetString("ViewerPlugin_2_EN", resourceCulture);
            }
        }
        
        /// <summary>
        ///   &apos;ViewerPlugin_2_JP&apos; に類似した文字列を検索します。
        /// </summary>
        internal static string ViewerPlugin_2_JP {
            get {
                return ResourceManager.GetString("ViewerPlugin_2_JP", resourceCulture);
            }
        }
    }
}
