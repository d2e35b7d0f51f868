namespace EvlaTix.AbnormalDetectionAiPlugin.Resources {
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal partial class CommonResString {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal CommonResString() {
        }

        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("EvlaTix.AbnormalDetectionAiPlugin.Resources.CommonResString", typeof(CommonResString).Assembly);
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
        
        internal static string _Disable_EN {
            get {
                return ResourceManager.GetString("_Disable_EN", resourceCulture);
            }
        }
        
        internal static string _Disable_JP {
            get {
                return ResourceManager.GetString("_Disable_JP", resourceCulture);
            }
        }
        
        internal static string _Enable_EN {
            get {
                return ResourceManager.GetString("_Enable_EN", resourceCulture);
            }
        }
        
        internal static string _Enable_JP {
            get {
                return ResourceManager.GetString("_Enable_JP", resourceCulture);
            }
        }
        
        internal static string _NarrowDown_EN {
            get {
                return ResourceManager.GetString("_NarrowDown_EN", resourceCulture);
            }
        }
        
        internal static string _NarrowDown_JP {
            get {
                return ResourceManager.GetString("_NarrowDown_JP", resourceCulture);
            }
        }
        
        internal static string _NoNarrowing_EN {
            get {
                return ResourceManager.GetString("_NoNarrowing_EN", resourceCulture);
            }
        }
        
        internal static string _NoNarrowing_JP {
            get {
                return ResourceManager.GetString("_NoNarrowing_JP", resourceCulture);
            }
        }
        
        internal static string _ProcessAndFastForward_EN {
            get {
                return ResourceManager.GetString("_ProcessAndFastForward_EN", resourceCulture);
            }
        }
        
        internal static string _ProcessAndFastForward_JP {
            get {
                return ResourceManager.GetString("_ProcessAndFastForward_JP", resourceCulture);
            }
        }
        
        internal static string _ProcessOnly_EN {
            get {
                return ResourceManager.GetString("_ProcessOnly_EN", resourceCulture);
            }
        }
        
        internal static string _ProcessOnly_JP {
            get {
                return ResourceManager.GetString("_ProcessOnly_JP", resourceCulture);
            }
        }
        
        internal static string _TargetOperationStatus_EN {
            get {
                return ResourceManager.GetString("_TargetOperationStatus_EN", resourceCulture);
            }
        }
        
        internal static string _TargetOperationStatus_JP {
            get {
                return ResourceManager.GetString("_TargetOperationStatus_JP", resourceCulture);
            }
        }
        
        internal static string ActionSelectForm_1_EN {
            get {
                return ResourceManager.GetString("ActionSelectForm_1_EN", resourceCulture);
            }
        }
        
        internal static string ActionSelectForm_1_JP {
            get {
                return ResourceManager.GetString("ActionSelectForm_1_JP", resourceCulture);
            }
        }
        
        internal static string ActionSelectForm_2_EN {
            get {
                return ResourceManager.GetString("ActionSelectForm_2_EN", resourceCulture);
            }
        }
        
        internal static string ActionSelectForm_2_JP {
            get {
                return ResourceManager.GetString("ActionSelectForm_2_JP", resourceCulture);
            }
        }
        
        internal static string ActionSelectForm_3_EN {
            get {
                return ResourceManager.GetString("ActionSelectForm_3_EN", resourceCulture);
            }
        }
        
        internal static string ActionSelectForm_3_JP {
            get {
                return ResourceManager.GetString("ActionSelectForm_3_JP", resourceCulture);
            }
        }
        
        internal static string ActionSelectForm_4_EN {
            get {
                return ResourceManager.GetString("ActionSelectForm_4_EN", resourceCulture);
            }
        }
        
        internal static string ActionSelectForm_4_JP {
            get {
                return ResourceManager.GetString("ActionSelectForm_4_JP", resourceCulture);
            }
        }
        
        internal static string ActionSelectForm_5_EN {
            get {
                return ResourceManager.GetString("ActionSelectForm_5_EN", resourceCulture);
            }
        }
        
        internal static string ActionSelectForm_5_JP {
            get {
                return ResourceManager.GetString("ActionSelectForm_5_JP", resourceCulture);
            }
        }
        
        internal static string AiSelectPage_1_EN {
            get {
                return ResourceManager.GetString("AiSelectPage_1_EN", resourceCulture);
            }
        }
        
        internal static string AiSelectPage_1_JP {
            get {
                return ResourceManager.GetString("AiSelectPage_1_JP", resourceCulture);
            }
        }
        
        internal static string AiSelectPage_2_EN {
            get {
                return ResourceManager.GetString("AiSelectPage_2_EN", resourceCulture);
            }
        }
        
        internal static string AiSelectPage_2_JP {
            get {
                return ResourceManager.GetString("AiSelectPage_2_JP", resourceCulture);
            }
        }
        
        internal static string AiSelectPage_3_EN {
            get {
                return ResourceManager.GetString("AiSelectPage_3_EN", resourceCulture);
            }
        }
        
        internal static string AiSelectPage_3_JP {
            get {
                return ResourceManager.GetString("AiSelectPage_3_JP", resourceCulture);
            }
        }
        
        internal static string AiSelectPage_4_EN {
            get {
                return ResourceManager.GetString("AiSelectPage_4_EN", resourceCulture);
            }
        }
        
        internal static string AiSelectPage_4_JP {
            get {
                return ResourceManager.GetString("AiSelectPage_4_JP", resourceCulture);
            }
        }
        
        internal static string AiSelectPage_5_EN {
            get {
                return ResourceManager.GetString("AiSelectPage_5_EN", resourceCulture);
            }
        }
        
        internal static string AiSelectPage_5_JP {
            get {
                return ResourceManager.GetString("AiSelectPage_5_JP", resourceCulture);
            }
        }
        
        internal static string AiSelectPage_6_EN {
            get {
                return ResourceManager.GetString("AiSelectPage_6_EN", resourceCulture);
            }
        }
        
        internal static string AiSelectPage_6_JP {
            get {
                return ResourceManager.GetString("AiSelectPage_6_JP", resourceCulture);
            }
        }
        
        internal static string AiSelectPage_7_EN {
            get {
                return ResourceManager.GetString("AiSelectPage_7_EN", resourceCulture);
            }
        }
        
        internal static string AiSelectPage_7_JP {
            get {
                return ResourceManager.GetString("AiSelectPage_7_JP", resourceCulture);
            }
        }
        
        internal static string AutoLearningConfig_1_EN {
            get {
                return ResourceManager.GetString("AutoLearningConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string AutoLearningConfig_1_JP {
            get {
                return ResourceManager.GetString("AutoLearningConfig_1_JP", resourceCulture);
            }
        }
        
        internal static string AutoLearningConfig_2_EN {
            get {
                return ResourceManager.GetString("AutoLearningConfig_2_EN", resourceCulture);
            }
        }
        
        internal static string AutoLearningConfig_2_JP {
            get {
                return ResourceManager.GetString("AutoLearningConfig_2_JP", resourceCulture);
            }
        }
        
        internal static string AutoLearningConfig_3_EN {
            get {
                return ResourceManager.GetString("AutoLearningConfig_3_EN", resourceCulture);
            }
        }
        
        internal static string AutoLearningConfig_3_JP {
            get {
                return ResourceManager.GetString("AutoLearningConfig_3_JP", resourceCulture);
            }
        }
        
        internal static string AutoLearningConfig_4_EN {
            get {
                return ResourceManager.GetString("AutoLearningConfig_4_EN", resourceCulture);
            }
        }
        
        internal static string AutoLearningConfig_4_JP {
            get {
                return ResourceManager.GetString("AutoLearningConfig_4_JP", resourceCulture);
            }
        }
        
        internal static string AutoLearningEnabledPage_1_EN {
            get {
                return ResourceManager.GetString("AutoLearningEnabledPage_1_EN", resourceCulture);
            }
        }
        
        internal static string AutoLearningEnabledPage_1_JP {
            get {
                return ResourceManager.GetString("AutoLearningEnabledPage_1_JP", resourceCulture);
            }
        }
        
        internal static string AutoLearningEnabledPage_2_EN {
            get {
                return ResourceManager.GetString("AutoLearningEnabledPage_2_EN", resourceCulture);
            }
        }
        
        internal static string AutoLearningEnabledPage_2_JP {
            get {
                return ResourceManager.GetString("AutoLearningEnabledPage_2_JP", resourceCulture);
            }
        }
        
        internal static string AutoLearningEnabledPage_3_EN {
            get {
                return ResourceManager.GetString("AutoLearningEnabledPage_3_EN", resourceCulture);
            }
        }
        
        internal static string AutoLearningEnabledPage_3_JP {
            get {
                return ResourceManager.GetString("AutoLearningEnabledPage_3_JP", resourceCulture);
            }
        }
        
        internal static string AutoLearningForm_1_EN {
            get {
                return ResourceManager.GetString("AutoLearningForm_1_EN", resourceCulture);
            }
        }
        
        internal static string AutoLearningForm_1_JP {
            get {
                return ResourceManager.GetString("AutoLearningForm_1_JP", resourceCulture);
            }
        }
        
        internal static string AutoLearningForm_2_EN {
            get {
                return ResourceManager.GetString("AutoLearningForm_2_EN", resourceCulture);
            }
        }
        
        internal static string AutoLearningForm_2_JP {
            get {
                return ResourceManager.GetString("AutoLearningForm_2_JP", resourceCulture);
            }
        }
        
        internal static string AutoLearningSeq_1_EN {
            get {
                return ResourceManager.GetString("AutoLearningSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string AutoLearningSeq_1_JP {
            get {
                return ResourceManager.GetString("AutoLearningSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string AutoLearningSeq_2_EN {
            get {
                return ResourceManager.GetString("AutoLearningSeq_2_EN", resourceCulture);
            }
        }
        
        internal static string AutoLearningSeq_2_JP {
            get {
                return ResourceManager.GetString("AutoLearningSeq_2_JP", resourceCulture);
            }
        }
        
        internal static string AutoLearningSeq_3_EN {
            get {
                return ResourceManager.GetString("AutoLearningSeq_3_EN", resourceCulture);
            }
        }
        
        internal static string AutoLearningSeq_3_JP {
            get {
                return ResourceManager.GetString("AutoLearningSeq_3_JP", resourceCulture);
            }
        }
        
        internal static string CsvDirPage_1_EN {
            get {
                return ResourceManager.GetString("CsvDirPage_1_EN", resourceCulture);
            }
        }
        
        internal static string CsvDirPage_1_JP {
            get {
                return ResourceManager.GetString("CsvDirPage_1_JP", resourceCulture);
            }
        }
        
        internal static string CsvDirPage_2_EN {
            get {
                return ResourceManager.GetString("CsvDirPage_2_EN", resourceCulture);
            }
        }
        
        internal static string CsvDirPage_2_JP {
            get {
                return ResourceManager.GetString("CsvDirPage_2_JP", resourceCulture);
            }
        }
        
        internal static string CsvDirPage_3_EN {
            get {
                return ResourceManager.GetString("CsvDirPage_3_EN", resourceCulture);
            }
        }
        
        internal static string CsvDirPage_3_JP {
            get {
                return ResourceManager.GetString("CsvDirPage_3_JP", resourceCulture);
            }
        }
        
        internal static string CsvDirPage_4_EN {
            get {
                return ResourceManager.GetString("CsvDirPage_4_EN", resourceCulture);
            }
        }
        
        internal static string CsvDirPage_4_JP {
            get {
                return ResourceManager.GetString("CsvDirPage_4_JP", resourceCulture);
            }
        }
        
        internal static string DatePage_1_EN {
            get {
                return ResourceManager.GetString("DatePage_1_EN", resourceCulture);
            }
        }
        
        internal static string DatePage_1_JP {
            get {
                return ResourceManager.GetString("DatePage_1_JP", resourceCulture);
            }
        }
        
        internal static string DatePage_2_EN {
            get {
                return ResourceManager.GetString("DatePage_2_EN", resourceCulture);
            }
        }
        
        internal static string DatePage_2_JP {
            get {
                return ResourceManager.GetString("DatePage_2_JP", resourceCulture);
            }
        }
        
        internal static string DatePage_3_EN {
            get {
                return ResourceManager.GetString("DatePage_3_EN", resourceCulture);
            }
        }
        
        internal static string DatePage_3_JP {
            get {
                return ResourceManager.GetString("DatePage_3_JP", resourceCulture);
            }
        }
        
        internal static string DatePage_4_EN {
            get {
                return ResourceManager.GetString("DatePage_4_EN", resourceCulture);
            }
        }
        
        internal static string DatePage_4_JP {
            get {
                return ResourceManager.GetString("DatePage_4_JP", resourceCulture);
            }
        }
        
        internal static string DetailResultPage_1_EN {
            get {
                return ResourceManager.GetString("DetailResultPage_1_EN", resourceCulture);
            }
        }
        
        internal static string DetailResultPage_1_JP {
            get {
                return ResourceManager.GetString("DetailResultPage_1_JP", resourceCulture);
            }
        }
        
        internal static string DetailResultPage_10_EN {
            get {
                return ResourceManager.GetString("DetailResultPage_10_EN", resourceCulture);
            }
        }
        
        internal static string DetailResultPage_10_JP {
            get {
                return ResourceManager.GetString("DetailResultPage_10_JP", resourceCulture);
            }
        }
        
        internal static string DetailResultPage_11_EN {
            get {
                return ResourceManager.GetString("DetailResultPage_11_EN", resourceCulture);
            }
        }
        
        internal static string DetailResultPage_11_JP {
            get {
                return ResourceManager.GetString("DetailResultPage_11_JP", resourceCulture);
            }
        }
        
        internal static string DetailResultPage_12_EN {
            get {
                return ResourceManager.GetString("DetailResultPage_12_EN", resourceCulture);
            }
        }
        
        internal static string DetailResultPage_12_JP {
            get {
                return ResourceManager.GetString("DetailResultPage_12_JP", resourceCulture);
            }
        }
        
        internal static string DetailResultPage_13_EN {
            get {
                return ResourceManager.GetString("DetailResultPage_13_EN", resourceCulture);
            }
        }
        
        internal static string DetailResultPage_13_JP {
            get {
                return ResourceManager.GetString("DetailResultPage_13_JP", resourceCulture);
            }
        }
        
        internal static string DetailResultPage_2_EN {
            get {
                return ResourceManager.GetString("DetailResultPage_2_EN", resourceCulture);
            }
        }
        
        internal static string DetailResultPage_2_JP {
            get {
                return ResourceManager.GetString("DetailResultPage_2_JP", resourceCulture);
            }
        }
        
        internal static string DetailResultPage_3_EN {
            get {
                return ResourceManager.GetString("DetailResultPage_3_EN", resourceCulture);
            }
        }
        
        internal static string DetailResultPage_3_JP {
            get {
                return ResourceManager.GetString("DetailResultPage_3_JP", resourceCulture);
            }
        }
        
        internal static string DetailResultPage_4_EN {
            get {
                return ResourceManager.GetString("DetailResultPage_4_EN", resourceCulture);
            }
        }
        
        internal static string DetailResultPage_4_JP {
            get {
                return ResourceManager.GetString("DetailResultPage_4_JP", resourceCulture);
            }
        }
        
        internal static string DetailResultPage_5_EN {
            get {
                return ResourceManager.GetString("DetailResultPage_5_EN", resourceCulture);
            }
        }
        
        internal static string DetailResultPage_5_JP {
            get {
                return ResourceManager.GetString("DetailResultPage_5_JP", resourceCulture);
            }
        }
        
        internal static string DetailResultPage_6_EN {
            get {
                return ResourceManager.GetString("DetailResultPage_6_EN", resourceCulture);
            }
        }
        
        internal static string DetailResultPage_6_JP {
            get {
                return ResourceManager.GetString("DetailResultPage_6_JP", resourceCulture);
            }
        }
        
        internal static string DetailResultPage_7_EN {
            get {
                return ResourceManager.GetString("DetailResultPage_7_EN", resourceCulture);
            }
        }
        
        internal static string DetailResultPage_7_JP {
            get {
                return ResourceManager.GetString("DetailResultPage_7_JP", resourceCulture);
            }
        }
        
        internal static string DetailResultPage_8_EN {
            get {
                return ResourceManager.GetString("DetailResultPage_8_EN", resourceCulture);
            }
        }
        
        internal static string DetailResultPage_8_JP {
            get {
                return ResourceManager.GetString("DetailResultPage_8_JP", resourceCulture);
            }
        }
        
        internal static string DetailResultPage_9_EN {
            get {
                return ResourceManager.GetString("DetailResultPage_9_EN", resourceCulture);
            }
        }
        
        internal static string DetailResultPage_9_JP {
            get {
                return ResourceManager.GetString("DetailResultPage_9_JP", resourceCulture);
            }
        }
        
        internal static string DivisionPage_1_EN {
            get {
                return ResourceManager.GetString("DivisionPage_1_EN", resourceCulture);
            }
        }
        
        internal static string DivisionPage_1_JP {
            get {
                return ResourceManager.GetString("DivisionPage_1_JP", resourceCulture);
            }
        }
        
        internal static string DivisionPage_10_EN {
            get {
                return ResourceManager.GetString("DivisionPage_10_EN", resourceCulture);
            }
        }
        
        internal static string DivisionPage_10_JP {
            get {
                return ResourceManager.GetString("DivisionPage_10_JP", resourceCulture);
            }
        }
        
        internal static string DivisionPage_11_EN {
            get {
                return ResourceManager.GetString("DivisionPage_11_EN", resourceCulture);
            }
        }
        
        internal static string DivisionPage_11_JP {
            get {
                return ResourceManager.GetString("DivisionPage_11_JP", resourceCulture);
            }
        }
        
        internal static string DivisionPage_12_EN {
            get {
                return ResourceManager.GetString("DivisionPage_12_EN", resourceCulture);
            }
        }
        
        internal static string DivisionPage_12_JP {
            get {
                return ResourceManager.GetString("DivisionPage_12_JP", resourceCulture);
            }
        }
        
        internal static string DivisionPage_13_EN {
            get {
                return ResourceManager.GetString("DivisionPage_13_EN", resourceCulture);
            }
        }
        
        internal static string DivisionPage_13_JP {
            get {
                return ResourceManager.GetString("DivisionPage_13_JP", resourceCulture);
            }
        }
        
        internal static string DivisionPage_14_EN {
            get {
                return ResourceManager.GetString("DivisionPage_14_EN", resourceCulture);
            }
        }
        
        internal static string DivisionPage_14_JP {
            get {
                return ResourceManager.GetString("DivisionPage_14_JP", resourceCulture);
            }
        }
        
        internal static string DivisionPage_2_EN {
            get {
                return ResourceManager.GetString("DivisionPage_2_EN", resourceCulture);
            }
        }
        
        internal static string DivisionPage_2_JP {
            get {
                return ResourceManager.GetString("DivisionPage_2_JP", resourceCulture);
            }
        }
        
        internal static string DivisionPage_3_EN {
            get {
                return ResourceManager.GetString("DivisionPage_3_EN", resourceCulture);
            }
        }
        
        internal static string DivisionPage_3_JP {
            get {
                return ResourceManager.GetString("DivisionPage_3_JP", resourceCulture);
            }
        }
        
        internal static string DivisionPage_4_EN {
            get {
                return ResourceManager.GetString("DivisionPage_4_EN", resourceCulture);
            }
        }
        
        internal static string DivisionPage_4_JP {
            get {
                return ResourceManager.GetString("DivisionPage_4_JP", resourceCulture);
            }
        }
        
        internal static string DivisionPage_5_EN {
            get {
                return ResourceManager.GetString("DivisionPage_5_EN", resourceCulture);
            }
        }
        
        internal static string DivisionPage_5_JP {
            get {
                return ResourceManager.GetString("DivisionPage_5_JP", resourceCulture);
            }
        }
        
        internal static string DivisionPage_6_EN {
            get {
                return ResourceManager.GetString("DivisionPage_6_EN", resourceCulture);
            }
        }
        
        internal static string DivisionPage_6_JP {
            get {
                return ResourceManager.GetString("DivisionPage_6_JP", resourceCulture);
            }
        }
        
        internal static string DivisionPage_7_EN {
            get {
                return ResourceManager.GetString("DivisionPage_7_EN", resourceCulture);
            }
        }
        
        internal static string DivisionPage_7_JP {
            get {
                return ResourceManager.GetString("DivisionPage_7_JP", resourceCulture);
            }
        }
        
        internal static string DivisionPage_8_EN {
            get {
                return ResourceManager.GetString("DivisionPage_8_EN", resourceCulture);
            }
        }
        
        internal static string DivisionPage_8_JP {
            get {
                return ResourceManager.GetString("DivisionPage_8_JP", resourceCulture);
            }
        }
        
        internal static string DivisionPage_9_EN {
            get {
                return ResourceManager.GetString("DivisionPage_9_EN", resourceCulture);
            }
        }
        
        internal static string DivisionPage_9_JP {
            get {
                return ResourceManager.GetString("DivisionPage_9_JP", resourceCulture);
            }
        }
        
        internal static string EvaluationValueForm_1_EN {
            get {
                return ResourceManager.GetString("EvaluationValueForm_1_EN", resourceCulture);
            }
        }
        
        internal static string EvaluationValueForm_1_JP {
            get {
                return ResourceManager.GetString("EvaluationValueForm_1_JP", resourceCulture);
            }
        }
        
        internal static string EvaluationValueForm_2_EN {
            get {
                return ResourceManager.GetString("EvaluationValueForm_2_EN", resourceCulture);
            }
        }
        
        internal static string EvaluationValueForm_2_JP {
            get {
                return ResourceManager.GetString("EvaluationValueForm_2_JP", resourceCulture);
            }
        }
        
        internal static string EvaluationValueForm_3_EN {
            get {
                return ResourceManager.GetString("EvaluationValueForm_3_EN", resourceCulture);
            }
        }
        
        internal static string EvaluationValueForm_3_JP {
            get {
                return ResourceManager.GetString("EvaluationValueForm_3_JP", resourceCulture);
            }
        }
        
        internal static string EvaluationValueForm_4_EN {
            get {
                return ResourceManager.GetString("EvaluationValueForm_4_EN", resourceCulture);
            }
        }
        
        internal static string EvaluationValueForm_4_JP {
            get {
                return ResourceManager.GetString("EvaluationValueForm_4_JP", resourceCulture);
            }
        }
        
        internal static string EvaluationValueForm_5_EN {
            get {
                return ResourceManager.GetString("EvaluationValueForm_5_EN", resourceCulture);
            }
        }
        
        internal static string EvaluationValueForm_5_JP {
            get {
                return ResourceManager.GetString("EvaluationValueForm_5_JP", resourceCulture);
            }
        }
        
        internal static string FilterForMultiAutoPage_1_EN {
            get {
                return ResourceManager.GetString("FilterForMultiAutoPage_1_EN", resourceCulture);
            }
        }
        
        internal static string FilterForMultiAutoPage_1_JP {
            get {
                return ResourceManager.GetString("FilterForMultiAutoPage_1_JP", resourceCulture);
            }
        }
        
        internal static string FilterForMultiAutoPage_2_EN {
            get {
                return ResourceManager.GetString("FilterForMultiAutoPage_2_EN", resourceCulture);
            }
        }
        
        internal static string FilterForMultiAutoPage_2_JP {
            get {
                return ResourceManager.GetString("FilterForMultiAutoPage_2_JP", resourceCulture);
            }
        }
        
        internal static string FilterForMultiAutoPage_3_EN {
            get {
                return ResourceManager.GetString("FilterForMultiAutoPage_3_EN", resourceCulture);
            }
        }
        
        internal static string FilterForMultiAutoPage_3_JP {
            get {
                return ResourceManager.GetString("FilterForMultiAutoPage_3_JP", resourceCulture);
            }
        }
        
        internal static string FilterForMultiAutoPage_4_EN {
            get {
                return ResourceManager.GetString("FilterForMultiAutoPage_4_EN", resourceCulture);
            }
        }
        
        internal static string FilterForMultiAutoPage_4_JP {
            get {
                return ResourceManager.GetString("FilterForMultiAutoPage_4_JP", resourceCulture);
            }
        }
        
        internal static string FilterForMultiAutoPage_5_EN {
            get {
                return ResourceManager.GetString("FilterForMultiAutoPage_5_EN", resourceCulture);
            }
        }
        
        internal static string FilterForMultiAutoPage_5_JP {
            get {
                return ResourceManager.GetString("FilterForMultiAutoPage_5_JP", resourceCulture);
            }
        }
        
        internal static string FilterForMultiAutoPage_6_EN {
            get {
                return ResourceManager.GetString("FilterForMultiAutoPage_6_EN", resourceCulture);
            }
        }
        
        internal static string FilterForMultiAutoPage_6_JP {
            get {
                return ResourceManager.GetString("FilterForMultiAutoPage_6_JP", resourceCulture);
            }
        }
        
        internal static string FilterForMultiAutoPage_7_EN {
            get {
                return ResourceManager.GetString("FilterForMultiAutoPage_7_EN", resourceCulture);
            }
        }
        
        internal static string FilterForMultiAutoPage_7_JP {
            get {
                return ResourceManager.GetString("FilterForMultiAutoPage_7_JP", resourceCulture);
            }
        }
        
        internal static string FilterForMultiAutoPage_8_EN {
            get {
                return ResourceManager.GetString("FilterForMultiAutoPage_8_EN", resourceCulture);
            }
        }
        
        internal static string FilterForMultiAutoPage_8_JP {
            get {
                return ResourceManager.GetString("FilterForMultiAutoPage_8_JP", resourceCulture);
            }
        }
        
        internal static string GroupingPage_1_EN {
            get {
                return ResourceManager.GetString("GroupingPage_1_EN", resourceCulture);
            }
        }
        
        internal static string GroupingPage_1_JP {
            get {
                return ResourceManager.GetString("GroupingPage_1_JP", resourceCulture);
            }
        }
        
        internal static string GroupingPage_2_EN {
            get {
                return ResourceManager.GetString("GroupingPage_2_EN", resourceCulture);
            }
        }
        
        internal static string GroupingPage_2_JP {
            get {
                return ResourceManager.GetString("GroupingPage_2_JP", resourceCulture);
            }
        }
        
        internal static string GroupingPage_3_EN {
            get {
                return ResourceManager.GetString("GroupingPage_3_EN", resourceCulture);
            }
        }
        
        internal static string GroupingPage_3_JP {
            get {
                return ResourceManager.GetString("GroupingPage_3_JP", resourceCulture);
            }
        }
        
        internal static string GroupingPage_4_EN {
            get {
                return ResourceManager.GetString("GroupingPage_4_EN", resourceCulture);
            }
        }
        
        internal static string GroupingPage_4_JP {
            get {
                return ResourceManager.GetString("GroupingPage_4_JP", resourceCulture);
            }
        }
        
        internal static string HighSamplingCsvPage_1_EN {
            get {
                return ResourceManager.GetString("HighSamplingCsvPage_1_EN", resourceCulture);
            }
        }
        
        internal static string HighSamplingCsvPage_1_JP {
            get {
                return ResourceManager.GetString("HighSamplingCsvPage_1_JP", resourceCulture);
            }
        }
        
        internal static string HighSamplingCsvPage_2_EN {
            get {
                return ResourceManager.GetString("HighSamplingCsvPage_2_EN", resourceCulture);
            }
        }
        
        internal static string HighSamplingCsvPage_2_JP {
            get {
                return ResourceManager.GetString("HighSamplingCsvPage_2_JP", resourceCulture);
            }
        }
        
        internal static string HighSamplingCsvPage_3_EN {
            get {
                return ResourceManager.GetString("HighSamplingCsvPage_3_EN", resourceCulture);
            }
        }
        
        internal static string HighSamplingCsvPage_3_JP {
            get {
                return ResourceManager.GetString("HighSamplingCsvPage_3_JP", resourceCulture);
            }
        }
        
        internal static string HighSamplingCsvPage_4_EN {
            get {
                return ResourceManager.GetString("HighSamplingCsvPage_4_EN", resourceCulture);
            }
        }
        
        internal static string HighSamplingCsvPage_4_JP {
            get {
                return ResourceManager.GetString("HighSamplingCsvPage_4_JP", resourceCulture);
            }
        }
        
        internal static string HighSamplingPage_1_EN {
            get {
                return ResourceManager.GetString("HighSamplingPage_1_EN", resourceCulture);
            }
        }
        
        internal static string HighSamplingPage_1_JP {
            get {
                return ResourceManager.GetString("HighSamplingPage_1_JP", resourceCulture);
            }
        }
        
        internal static string HighSamplingPage_2_EN {
            get {
                return ResourceManager.GetString("HighSamplingPage_2_EN", resourceCulture);
            }
        }
        
        internal static string HighSamplingPage_2_JP {
            get {
                return ResourceManager.GetString("HighSamplingPage_2_JP", resourceCulture);
            }
        }
        
        internal static string HighSamplingPage_3_EN {
            get {
                return ResourceManager.GetString("HighSamplingPage_3_EN", resourceCulture);
            }
        }
        
        internal static string HighSamplingPage_3_JP {
            get {
                return ResourceManager.GetString("HighSamplingPage_3_JP", resourceCulture);
            }
        }
        
        internal static string HighSamplingPage_4_EN {
            get {
                return ResourceManager.GetString("HighSamplingPage_4_EN", resourceCulture);
            }
        }
        
        internal static string HighSamplingPage_4_JP {
            get {
                return ResourceManager.GetString("HighSamplingPage_4_JP", resourceCulture);
            }
        }
        
        internal static string ICommonLearningSeq_1_EN {
            get {
                return ResourceManager.GetString("ICommonLearningSeq_1_EN", resourceCulture);
            }
        }
        
        internal static string ICommonLearningSeq_1_JP {
            get {
                return ResourceManager.GetString("ICommonLearningSeq_1_JP", resourceCulture);
            }
        }
        
        internal static string InfoStrings_1_EN {
            get {
                return ResourceManager.GetString("InfoStrings_1_EN", resourceCulture);
            }
        }
        
        internal static string InfoStrings_1_JP {
            get {
                return ResourceManager.GetString("InfoStrings_1_JP", resourceCulture);
            }
        }
        
        internal static string InfoStrings_10_EN {
            get {
                return ResourceManager.GetString("InfoStrings_10_EN", resourceCulture);
            }
        }
        
        internal static string InfoStrings_10_JP {
            get {
                return ResourceManager.GetString("InfoStrings_10_JP", resourceCulture);
            }
        }
        
        internal static string InfoStrings_11_EN {
            get {
                return ResourceManager.GetString("InfoStrings_11_EN", resourceCulture);
            }
        }
        
        internal static string InfoStrings_11_JP {
            get {
                return ResourceManager.GetString("InfoStrings_11_JP", resourceCulture);
            }
        }
        
        internal static string InfoStrings_12_EN {
            get {
                return ResourceManager.GetString("InfoStrings_12_EN", resourceCulture);
            }
        }
        
        internal static string InfoStrings_12_JP {
            get {
                return ResourceManager.GetString("InfoStrings_12_JP", resourceCulture);
            }
        }
        
        internal static string InfoStrings_13_EN {
            get {
                return ResourceManager.GetString("InfoStrings_13_EN", resourceCulture);
            }
        }
        
        internal static string InfoStrings_13_JP {
            get {
                return ResourceManager.GetString("InfoStrings_13_JP", resourceCulture);
            }
        }
        
        internal static string InfoStrings_14_EN {
            get {
                return ResourceManager.GetString("InfoStrings_14_EN", resourceCulture);
            }
        }
        
        internal static string InfoStrings_14_JP {
            get {
                return ResourceManager.GetString("InfoStrings_14_JP", resourceCulture);
            }
        }
        
        internal static string InfoStrings_15_EN {
            get {
                return ResourceManager.GetString("InfoStrings_15_EN", resourceCulture);
            }
        }
        
        internal static string InfoStrings_15_JP {
            get {
                return ResourceManager.GetString("InfoStrings_15_JP", resourceCulture);
            }
        }
        
        internal static string InfoStrings_16_EN {
            get {
                return ResourceManager.GetString("InfoStrings_16_EN", resourceCulture);
            }
        }
    }
}
