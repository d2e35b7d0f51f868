namespace EvlaTix.FanucLib.Resources {
    /// <summary>
    ///   説明のために厳密に型指定されたリソース クラスです。
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder によって自動生成されました
    // ツールの ResGen または Visual Studio を使用して再生成されました。
    // m コンパイル オプションを指定して ResGen を実行するか、または、VB プロジェクトでは、
    // または C# プロジェクトで大文字小文字を区別する名前を変更します
    // この種類を再作成します。
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    internal class CommonResString {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal CommonResString() {
        }
        
        /// <summary>
        ///   このクラスによって使用されているキャッシュされた ResourceManager のインスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("EvlaTix.FanucLib.Resources.CommonResString", typeof(CommonResString).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   現在のスレッドの CurrentUICulture プロパティをすべて、
        ///   このクラスを使用して厳密に型指定されたリソース検索をオーバーライドします。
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
        
        internal static string _3DCamera_EN {
            get {
                return ResourceManager.GetString("_3DCamera_EN", resourceCulture);
            }
        }
        
        internal static string _3DCamera_JP {
            get {
                return ResourceManager.GetString("_3DCamera_JP", resourceCulture);
            }
        }
        
        internal static string _Address_EN {
            get {
                return ResourceManager.GetString("_Address_EN", resourceCulture);
            }
        }
        
        internal static string _Address_JP {
            get {
                return ResourceManager.GetString("_Address_JP", resourceCulture);
            }
        }
        
        internal static string _Alarm_EN {
            get {
                return ResourceManager.GetString("_Alarm_EN", resourceCulture);
            }
        }
        
        internal static string _Alarm_JP {
            get {
                return ResourceManager.GetString("_Alarm_JP", resourceCulture);
            }
        }
        
        internal static string _ArgumentError_EN {
            get {
                return ResourceManager.GetString("_ArgumentError_EN", resourceCulture);
            }
        }
        
        internal static string _ArgumentError_JP {
            get {
                return ResourceManager.GetString("_ArgumentError_JP", resourceCulture);
            }
        }
        
        internal static string _Cancel_EN {
            get {
                return ResourceManager.GetString("_Cancel_EN", resourceCulture);
            }
        }
        
        internal static string _Cancel_JP {
            get {
                return ResourceManager.GetString("_Cancel_JP", resourceCulture);
            }
        }
        
        internal static string _Clear_EN {
            get {
                return ResourceManager.GetString("_Clear_EN", resourceCulture);
            }
        }
        
        internal static string _Clear_JP {
            get {
                return ResourceManager.GetString("_Clear_JP", resourceCulture);
            }
        }
        
        internal static string _Close_EN {
            get {
                return ResourceManager.GetString("_Close_EN", resourceCulture);
            }
        }
        
        internal static string _Close_JP {
            get {
                return ResourceManager.GetString("_Close_JP", resourceCulture);
            }
        }
        
        internal static string _Clr_EN {
            get {
                return ResourceManager.GetString("_Clr_EN", resourceCulture);
            }
        }
        
        internal static string _Clr_JP {
            get {
                return ResourceManager.GetString("_Clr_JP", resourceCulture);
            }
        }
        
        internal static string _CommaMark_EN {
            get {
                return ResourceManager.GetString("_CommaMark_EN", resourceCulture);
            }
        }
        
        internal static string _CommaMark_JP {
            get {
                return ResourceManager.GetString("_CommaMark_JP", resourceCulture);
            }
        }
        
        internal static string _Confirm_EN {
            get {
                return ResourceManager.GetString("_Confirm_EN", resourceCulture);
            }
        }
        
        internal static string _Confirm_JP {
            get {
                return ResourceManager.GetString("_Confirm_JP", resourceCulture);
            }
        }
        
        internal static string _Connection_EN {
            get {
                return ResourceManager.GetString("_Connection_EN", resourceCulture);
            }
        }
        
        internal static string _Connection_JP {
            get {
                return ResourceManager.GetString("_Connection_JP", resourceCulture);
            }
        }
        
        internal static string _DateEqual_EN {
            get {
                return ResourceManager.GetString("_DateEqual_EN", resourceCulture);
            }
        }
        
        internal static string _DateEqual_JP {
            get {
                return ResourceManager.GetString("_DateEqual_JP", resourceCulture);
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
        
        internal static string _Disp_EN {
            get {
                return ResourceManager.GetString("_Disp_EN", resourceCulture);
            }
        }
        
        internal static string _Disp_JP {
            get {
                return ResourceManager.GetString("_Disp_JP", resourceCulture);
            }
        }
        
        internal static string _Edge_EN {
            get {
                return ResourceManager.GetString("_Edge_EN", resourceCulture);
            }
        }
        
        internal static string _Edge_JP {
            get {
                return ResourceManager.GetString("_Edge_JP", resourceCulture);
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
        
        internal static string _Error_EN {
            get {
                return ResourceManager.GetString("_Error_EN", resourceCulture);
            }
        }
        
        internal static string _Error_JP {
            get {
                return ResourceManager.GetString("_Error_JP", resourceCulture);
            }
        }
        
        internal static string _Execute_EN {
            get {
                return ResourceManager.GetString("_Execute_EN", resourceCulture);
            }
        }
        
        internal static string _Execute_JP {
            get {
                return ResourceManager.GetString("_Execute_JP", resourceCulture);
            }
        }
        
        internal static string _FilePath_EN {
            get {
                return ResourceManager.GetString("_FilePath_EN", resourceCulture);
            }
        }
        
        internal static string _FilePath_JP {
            get {
                return ResourceManager.GetString("_FilePath_JP", resourceCulture);
            }
        }
        
        internal static string _IPAddress_EN {
            get {
                return ResourceManager.GetString("_IPAddress_EN", resourceCulture);
            }
        }
        
        internal static string _IPAddress_JP {
            get {
                return ResourceManager.GetString("_IPAddress_JP", resourceCulture);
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
        
        internal static string _Meiryo_EN {
            get {
                return ResourceManager.GetString("_Meiryo_EN", resourceCulture);
            }
        }
        
        internal static string _Meiryo_JP {
            get {
                return ResourceManager.GetString("_Meiryo_JP", resourceCulture);
            }
        }
        
        internal static string _MeiryoUI_EN {
            get {
                return ResourceManager.GetString("_MeiryoUI_EN", resourceCulture);
            }
        }
        
        internal static string _MeiryoUI_JP {
            get {
                return ResourceManager.GetString("_MeiryoUI_JP", resourceCulture);
            }
        }
        
        internal static string _No_EN {
            get {
                return ResourceManager.GetString("_No_EN", resourceCulture);
            }
        }
        
        internal static string _No_JP {
            get {
                return ResourceManager.GetString("_No_JP", resourceCulture);
            }
        }
        
        internal static string _NotConnected_EN {
            get {
                return ResourceManager.GetString("_NotConnected_EN", resourceCulture);
            }
        }
        
        internal static string _NotConnected_JP {
            get {
                return ResourceManager.GetString("_NotConnected_JP", resourceCulture);
            }
        }
        
        internal static string _NotExecute_EN {
            get {
                return ResourceManager.GetString("_NotExecute_EN", resourceCulture);
            }
        }
        
        internal static string _NotExecute_JP {
            get {
                return ResourceManager.GetString("_NotExecute_JP", resourceCulture);
            }
        }
        
        internal static string _OperateEqual_EN {
            get {
                return ResourceManager.GetString("_OperateEqual_EN", resourceCulture);
            }
        }
        
        internal static string _OperateEqual_JP {
            get {
                return ResourceManager.GetString("_OperateEqual_JP", resourceCulture);
            }
        }
        
        internal static string _OtherEqual_EN {
            get {
                return ResourceManager.GetString("_OtherEqual_EN", resourceCulture);
            }
        }
        
        internal static string _OtherEqual_JP {
            get {
                return ResourceManager.GetString("_OtherEqual_JP", resourceCulture);
            }
        }
        
        internal static string _PM2PMCMotorError_EN {
            get {
                return ResourceManager.GetString("_PM2PMCMotorError_EN", resourceCulture);
            }
        }
        
        internal static string _PM2PMCMotorError_JP {
            get {
                return ResourceManager.GetString("_PM2PMCMotorError_JP", resourceCulture);
            }
        }
        
        internal static string _Port_EN {
            get {
                return ResourceManager.GetString("_Port_EN", resourceCulture);
            }
        }
        
        internal static string _Port_JP {
            get {
                return ResourceManager.GetString("_Port_JP", resourceCulture);
            }
        }
        
        internal static string _Power_EN {
            get {
                return ResourceManager.GetString("_Power_EN", resourceCulture);
            }
        }
        
        internal static string _Power_JP {
            get {
                return ResourceManager.GetString("_Power_JP", resourceCulture);
            }
        }
        
        internal static string _PowerIntegral_EN {
            get {
                return ResourceManager.GetString("_PowerIntegral_EN", resourceCulture);
            }
        }
        
        internal static string _PowerIntegral_JP {
            get {
                return ResourceManager.GetString("_PowerIntegral_JP", resourceCulture);
            }
        }
        
        internal static string _PowerIntegralMS22_EN {
            get {
                return ResourceManager.GetString("_PowerIntegralMS22_EN", resourceCulture);
            }
        }
        
        internal static string _PowerIntegralMS22_JP {
            get {
                return ResourceManager.GetString("_PowerIntegralMS22_JP", resourceCulture);
            }
        }
        
        internal static string _PowerMS22_EN {
            get {
                return ResourceManager.GetString("_PowerMS22_EN", resourceCulture);
            }
        }
        
        internal static string _PowerMS22_JP {
            get {
                return ResourceManager.GetString("_PowerMS22_JP", resourceCulture);
            }
        }
        
        internal static string _Reset_EN {
            get {
                return ResourceManager.GetString("_Reset_EN", resourceCulture);
            }
        }
        
        internal static string _Reset_JP {
            get {
                return ResourceManager.GetString("_Reset_JP", resourceCulture);
            }
        }
        
        internal static string _Resolution_EN {
            get {
                return ResourceManager.GetString("_Resolution_EN", resourceCulture);
            }
        }
        
        internal static string _Resolution_JP {
            get {
                return ResourceManager.GetString("_Resolution_JP", resourceCulture);
            }
        }
        
        internal static string _Setting_EN {
            get {
                return ResourceManager.GetString("_Setting_EN", resourceCulture);
            }
        }
        
        internal static string _Setting_JP {
            get {
                return ResourceManager.GetString("_Setting_JP", resourceCulture);
            }
        }
        
        internal static string _SpindleMotor_EN {
            get {
                return ResourceManager.GetString("_SpindleMotor_EN", resourceCulture);
            }
        }
        
        internal static string _SpindleMotor_JP {
            get {
                return ResourceManager.GetString("_SpindleMotor_JP", resourceCulture);
            }
        }
        
        internal static string _SpindleRotationAmount_EN {
            get {
                return ResourceManager.GetString("_SpindleRotationAmount_EN", resourceCulture);
            }
        }
        
        internal static string _SpindleRotationAmount_JP {
            get {
                return ResourceManager.GetString("_SpindleRotationAmount_JP", resourceCulture);
            }
        }
        
        internal static string _TimeEqual_EN {
            get {
                return ResourceManager.GetString("_TimeEqual_EN", resourceCulture);
            }
        }
        
        internal static string _TimeEqual_JP {
            get {
                return ResourceManager.GetString("_TimeEqual_JP", resourceCulture);
            }
        }
        
        internal static string _ToolId_EN {
            get {
                return ResourceManager.GetString("_ToolId_EN", resourceCulture);
            }
        }
        
        internal static string _ToolId_JP {
            get {
                return ResourceManager.GetString("_ToolId_JP", resourceCulture);
            }
        }
        
        internal static string _ToolsSaveFailed_EN {
            get {
                return ResourceManager.GetString("_ToolsSaveFailed_EN", resourceCulture);
            }
        }
        
        internal static string _ToolsSaveFailed_JP {
            get {
                return ResourceManager.GetString("_ToolsSaveFailed_JP", resourceCulture);
            }
        }
        
        internal static string _ToOtherMachineryTitle_EN {
            get {
                return ResourceManager.GetString("_ToOtherMachineryTitle_EN", resourceCulture);
            }
        }
        
        internal static string _ToOtherMachineryTitle_JP {
            get {
                return ResourceManager.GetString("_ToOtherMachineryTitle_JP", resourceCulture);
            }
        }
        
        internal static string _TotalEqual_EN {
            get {
                return ResourceManager.GetString("_TotalEqual_EN", resourceCulture);
            }
        }
        
        internal static string _TotalEqual_JP {
            get {
                return ResourceManager.GetString("_TotalEqual_JP", resourceCulture);
            }
        }
        
        internal static string _WarningLight_EN {
            get {
                return ResourceManager.GetString("_WarningLight_EN", resourceCulture);
            }
        }
        
        internal static string _WarningLight_JP {
            get {
                return ResourceManager.GetString("_WarningLight_JP", resourceCulture);
            }
        }
        
        internal static string _WorkerID_EN {
            get {
                return ResourceManager.GetString("_WorkerID_EN", resourceCulture);
            }
        }
        
        internal static string _WorkerID_JP {
            get {
                return ResourceManager.GetString("_WorkerID_JP", resourceCulture);
            }
        }
        
        internal static string _WorkID_EN {
            get {
                return ResourceManager.GetString("_WorkID_EN", resourceCulture);
            }
        }
        
        internal static string _WorkID_JP {
            get {
                return ResourceManager.GetString("_WorkID_JP", resourceCulture);
            }
        }
        
        internal static string _XAxisMotor_EN {
            get {
                return ResourceManager.GetString("_XAxisMotor_EN", resourceCulture);
            }
        }
        
        internal static string _XAxisMotor_JP {
            get {
                return ResourceManager.GetString("_XAxisMotor_JP", resourceCulture);
            }
        }
        
        internal static string _Yes_EN {
            get {
                return ResourceManager.GetString("_Yes_EN", resourceCulture);
            }
        }
        
        internal static string _Yes_JP {
            get {
                return ResourceManager.GetString("_Yes_JP", resourceCulture);
            }
        }
        
        internal static string ARP_1_EN {
            get {
                return ResourceManager.GetString("ARP_1_EN", resourceCulture);
            }
        }
        
        internal static string ARP_1_JP {
            get {
                return ResourceManager.GetString("ARP_1_JP", resourceCulture);
            }
        }
        
        internal static string BackupDataType_1_EN {
            get {
                return ResourceManager.GetString("BackupDataType_1_EN", resourceCulture);
            }
        }
        
        internal static string BackupDataType_1_JP {
            get {
                return ResourceManager.GetString("BackupDataType_1_JP", resourceCulture);
            }
        }
        
        internal static string BackupDataType_2_EN {
            get {
                return ResourceManager.GetString("BackupDataType_2_EN", resourceCulture);
            }
        }
        
        internal static string BackupDataType_2_JP {
            get {
                return ResourceManager.GetString("BackupDataType_2_JP", resourceCulture);
            }
        }
        
        internal static string BackupDataType_3_EN {
            get {
                return ResourceManager.GetString("BackupDataType_3_EN", resourceCulture);
            }
        }
        
        internal static string BackupDataType_3_JP {
            get {
                return ResourceManager.GetString("BackupDataType_3_JP", resourceCulture);
            }
        }
        
        internal static string BackupDataType_4_EN {
            get {
                return ResourceManager.GetString("BackupDataType_4_EN", resourceCulture);
            }
        }
        
        internal static string BackupDataType_4_JP {
            get {
                return ResourceManager.GetString("BackupDataType_4_JP", resourceCulture);
            }
        }
        
        internal static string BackupDataType_5_EN {
            get {
                return ResourceManager.GetString("BackupDataType_5_EN", resourceCulture);
            }
        }
        
        internal static string BackupDataType_5_JP {
            get {
                return ResourceManager.GetString("BackupDataType_5_JP", resourceCulture);
            }
        }
        
        internal static string BackupDataType_6_EN {
            get {
                return ResourceManager.GetString("BackupDataType_6_EN", resourceCulture);
            }
        }
        
        internal static string BackupDataType_6_JP {
            get {
                return ResourceManager.GetString("BackupDataType_6_JP", resourceCulture);
            }
        }
        
        internal static string BackupDataType_7_EN {
            get {
                return ResourceManager.GetString("BackupDataType_7_EN", resourceCulture);
            }
        }
        
        internal static string BackupDataType_7_JP {
            get {
                return ResourceManager.GetString("BackupDataType_7_JP", resourceCulture);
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
        
        internal static string DiagnosData_1_EN {
            get {
                return ResourceManager.GetString("DiagnosData_1_EN", resourceCulture);
            }
        }
        
        internal static string DiagnosData_1_JP {
            get {
                return ResourceManager.GetString("DiagnosData_1_JP", resourceCulture);
            }
        }
        
        internal static string DiagnosData_2_EN {
            get {
                return ResourceManager.GetString("DiagnosData_2_EN", resourceCulture);
            }
        }
        
        internal static string DiagnosData_2_JP {
            get {
                return ResourceManager.GetString("DiagnosData_2_JP", resourceCulture);
            }
        }
        
        internal static string DiagnosData_3_EN {
            get {
                return ResourceManager.GetString("DiagnosData_3_EN", resourceCulture);
            }
        }
        
        internal static string DiagnosData_3_JP {
            get {
                return ResourceManager.GetString("DiagnosData_3_JP", resourceCulture);
            }
        }
        
        internal static string DiagnosData_4_EN {
            get {
                return ResourceManager.GetString("DiagnosData_4_EN", resourceCulture);
            }
        }
        
        internal static string DiagnosData_4_JP {
            get {
                return ResourceManager.GetString("DiagnosData_4_JP", resourceCulture);
            }
        }
        
        internal static string DiagnosData_5_EN {
            get {
                return ResourceManager.GetString("DiagnosData_5_EN", resourceCulture);
            }
        }
        
        internal static string DiagnosData_5_JP {
            get {
                return ResourceManager.GetString("DiagnosData_5_JP", resourceCulture);
            }
        }
        
        internal static string Enum_4_EN {
            get {
                return ResourceManager.GetString("Enum_4_EN", resourceCulture);
            }
        }
        
        internal static string Enum_4_JP {
            get {
                return ResourceManager.GetString("Enum_4_JP", resourceCulture);
            }
        }
        
        internal static string Enum_5_EN {
            get {
                return ResourceManager.GetString("Enum_5_EN", resourceCulture);
            }
        }
        
        internal static string Enum_5_JP {
            get {
                return ResourceManager.GetString("Enum_5_JP", resourceCulture);
            }
        }
        
        internal static string Enum_6_EN {
            get {
                return ResourceManager.GetString("Enum_6_EN", resourceCulture);
            }
        }
        
        internal static string Enum_6_JP {
            get {
                return ResourceManager.GetString("Enum_6_JP", resourceCulture);
            }
        }
        
        internal static string Enum_7_EN {
            get {
                return ResourceManager.GetString("Enum_7_EN", resourceCulture);
            }
        }
        
        internal static string Enum_7_JP {
            get {
                return ResourceManager.GetString("Enum_7_JP", resourceCulture);
            }
        }
        
        internal static string Enum_8_EN {
            get {
                return ResourceManager.GetString("Enum_8_EN", resourceCulture);
            }
        }
        
        internal static string Enum_8_JP {
            get {
                return ResourceManager.GetString("Enum_8_JP", resourceCulture);
            }
        }
        
        internal static string Enum_9_EN {
            get {
                return ResourceManager.GetString("Enum_9_EN", resourceCulture);
            }
        }
        
        internal static string Enum_9_JP {
            get {
                return ResourceManager.GetString("Enum_9_JP", resourceCulture);
            }
        }
        
        internal static string FanucConfig_1_EN {
            get {
                return ResourceManager.GetString("FanucConfig_1_EN", resourceCulture);
            }
        }
        
        internal static string FanucConfig_1_JP {
            get {
                return ResourceManager.GetString("FanucConfig_1_JP", resourceCulture);
            }
        }
        
        internal static string FanucConfig_2_EN {
            get {
                return ResourceManager.GetString("FanucConfig_2_EN", resourceCulture);
            }
        }
        
        internal static string FanucConfig_2_JP {
            get {
                return ResourceManager.GetString("FanucConfig_2_JP", resourceCulture);
            }
        }
        
        internal static string FanucConfig_3_EN {
            get {
                return ResourceManager.GetString("FanucConfig_3_EN", resourceCulture);
            }
        }
        
        internal static string FanucConfig_3_JP {
            get {
                return ResourceManager.GetString("FanucConfig_3_JP", resourceCulture);
            }
        }
        
        internal static string FanucNc_1_EN {
            get {
                return ResourceManager.GetString("FanucNc_1_EN", resourceCulture);
            }
        }
        
        internal static string FanucNc_1_JP {
            get {
                return ResourceManager.GetString("FanucNc_1_JP", resourceCulture);
            }
        }
        
        internal static string FanucNc_2_EN {
            get {
                return ResourceManager.GetString("FanucNc_2_EN", resourceCulture);
            }
        }
        
        internal static string FanucNc_2_JP {
            get {
                return ResourceManager.GetString("FanucNc_2_JP", resourceCulture);
            }
        }
        
        internal static string FanucNc_3_EN {
            get {
                return ResourceManager.GetString("FanucNc_3_EN", resourceCulture);
            }
        }
        
        internal static string FanucNc_3_JP {
            get {
                return ResourceManager.GetString("FanucNc_3_JP", resourceCulture);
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
        
        internal static string FocasEx_1_EN {
            get {
                return ResourceManager.GetString("FocasEx_1_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_1_JP {
            get {
                return ResourceManager.GetString("FocasEx_1_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_10_EN {
            get {
                return ResourceManager.GetString("FocasEx_10_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_10_JP {
            get {
                return ResourceManager.GetString("FocasEx_10_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_11_EN {
            get {
                return ResourceManager.GetString("FocasEx_11_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_11_JP {
            get {
                return ResourceManager.GetString("FocasEx_11_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_12_EN {
            get {
                return ResourceManager.GetString("FocasEx_12_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_12_JP {
            get {
                return ResourceManager.GetString("FocasEx_12_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_13_EN {
            get {
                return ResourceManager.GetString("FocasEx_13_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_13_JP {
            get {
                return ResourceManager.GetString("FocasEx_13_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_14_EN {
            get {
                return ResourceManager.GetString("FocasEx_14_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_14_JP {
            get {
                return ResourceManager.GetString("FocasEx_14_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_15_EN {
            get {
                return ResourceManager.GetString("FocasEx_15_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_15_JP {
            get {
                return ResourceManager.GetString("FocasEx_15_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_16_EN {
            get {
                return ResourceManager.GetString("FocasEx_16_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_16_JP {
            get {
                return ResourceManager.GetString("FocasEx_16_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_17_EN {
            get {
                return ResourceManager.GetString("FocasEx_17_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_17_JP {
            get {
                return ResourceManager.GetString("FocasEx_17_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_18_EN {
            get {
                return ResourceManager.GetString("FocasEx_18_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_18_JP {
            get {
                return ResourceManager.GetString("FocasEx_18_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_19_EN {
            get {
                return ResourceManager.GetString("FocasEx_19_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_19_JP {
            get {
                return ResourceManager.GetString("FocasEx_19_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_2_EN {
            get {
                return ResourceManager.GetString("FocasEx_2_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_2_JP {
            get {
                return ResourceManager.GetString("FocasEx_2_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_20_EN {
            get {
                return ResourceManager.GetString("FocasEx_20_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_20_JP {
            get {
                return ResourceManager.GetString("FocasEx_20_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_21_EN {
            get {
                return ResourceManager.GetString("FocasEx_21_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_21_JP {
            get {
                return ResourceManager.GetString("FocasEx_21_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_22_EN {
            get {
                return ResourceManager.GetString("FocasEx_22_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_22_JP {
            get {
                return ResourceManager.GetString("FocasEx_22_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_23_EN {
            get {
                return ResourceManager.GetString("FocasEx_23_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_23_JP {
            get {
                return ResourceManager.GetString("FocasEx_23_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_24_EN {
            get {
                return ResourceManager.GetString("FocasEx_24_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_24_JP {
            get {
                return ResourceManager.GetString("FocasEx_24_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_25_EN {
            get {
                return ResourceManager.GetString("FocasEx_25_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_25_JP {
            get {
                return ResourceManager.GetString("FocasEx_25_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_26_EN {
            get {
                return ResourceManager.GetString("FocasEx_26_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_26_JP {
            get {
                return ResourceManager.GetString("FocasEx_26_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_27_EN {
            get {
                return ResourceManager.GetString("FocasEx_27_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_27_JP {
            get {
                return ResourceManager.GetString("FocasEx_27_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_28_EN {
            get {
                return ResourceManager.GetString("FocasEx_28_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_28_JP {
            get {
                return ResourceManager.GetString("FocasEx_28_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_29_EN {
            get {
                return ResourceManager.GetString("FocasEx_29_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_29_JP {
            get {
                return ResourceManager.GetString("FocasEx_29_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_3_EN {
            get {
                return ResourceManager.GetString("FocasEx_3_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_3_JP {
            get {
                return ResourceManager.GetString("FocasEx_3_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_30_EN {
            get {
                return ResourceManager.GetString("FocasEx_30_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_30_JP {
            get {
                return ResourceManager.GetString("FocasEx_30_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_31_EN {
            get {
                return ResourceManager.GetString("FocasEx_31_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_31_JP {
            get {
                return ResourceManager.GetString("FocasEx_31_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_32_EN {
            get {
                return ResourceManager.GetString("FocasEx_32_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_32_JP {
            get {
                return ResourceManager.GetString("FocasEx_32_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_33_EN {
            get {
                return ResourceManager.GetString("FocasEx_33_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_33_JP {
            get {
                return ResourceManager.GetString("FocasEx_33_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_34_EN {
            get {
                return ResourceManager.GetString("FocasEx_34_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_34_JP {
            get {
                return ResourceManager.GetString("FocasEx_34_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_35_EN {
            get {
                return ResourceManager.GetString("FocasEx_35_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_35_JP {
            get {
                return ResourceManager.GetString("FocasEx_35_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_36_EN {
            get {
                return ResourceManager.GetString("FocasEx_36_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_36_JP {
            get {
                return ResourceManager.GetString("FocasEx_36_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_37_EN {
            get {
                return ResourceManager.GetString("FocasEx_37_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_37_JP {
            get {
                return ResourceManager.GetString("FocasEx_37_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_38_EN {
            get {
                return ResourceManager.GetString("FocasEx_38_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_38_JP {
            get {
                return ResourceManager.GetString("FocasEx_38_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_39_EN {
            get {
                return ResourceManager.GetString("FocasEx_39_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_39_JP {
            get {
                return ResourceManager.GetString("FocasEx_39_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_4_EN {
            get {
                return ResourceManager.GetString("FocasEx_4_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_4_JP {
            get {
                return ResourceManager.GetString("FocasEx_4_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_40_EN {
            get {
                return ResourceManager.GetString("FocasEx_40_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_40_JP {
            get {
                return ResourceManager.GetString("FocasEx_40_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_41_EN {
            get {
                return ResourceManager.GetString("FocasEx_41_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_41_JP {
            get {
                return ResourceManager.GetString("FocasEx_41_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_42_EN {
            get {
                return ResourceManager.GetString("FocasEx_42_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_42_JP {
            get {
                return ResourceManager.GetString("FocasEx_42_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_43_EN {
            get {
                return ResourceManager.GetString("FocasEx_43_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_43_JP {
            get {
                return ResourceManager.GetString("FocasEx_43_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_44_EN {
            get {
                return ResourceManager.GetString("FocasEx_44_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_44_JP {
            get {
                return ResourceManager.GetString("FocasEx_44_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_45_EN {
            get {
                return ResourceManager.GetString("FocasEx_45_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_45_JP {
            get {
                return ResourceManager.GetString("FocasEx_45_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_46_EN {
            get {
                return ResourceManager.GetString("FocasEx_46_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_46_JP {
            get {
                return ResourceManager.GetString("FocasEx_46_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_47_EN {
            get {
                return ResourceManager.GetString("FocasEx_47_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_47_JP {
            get {
                return ResourceManager.GetString("FocasEx_47_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_48_EN {
            get {
                return ResourceManager.GetString("FocasEx_48_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_48_JP {
            get {
                return ResourceManager.GetString("FocasEx_48_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_49_EN {
            get {
                return ResourceManager.GetString("FocasEx_49_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_49_JP {
            get {
                return ResourceManager.GetString("FocasEx_49_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_5_EN {
            get {
                return ResourceManager.GetString("FocasEx_5_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_5_JP {
            get {
                return ResourceManager.GetString("FocasEx_5_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_50_EN {
            get {
                return ResourceManager.GetString("FocasEx_50_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_50_JP {
            get {
                return ResourceManager.GetString("FocasEx_50_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_51_EN {
            get {
                return ResourceManager.GetString("FocasEx_51_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_51_JP {
            get {
                return ResourceManager.GetString("FocasEx_51_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_52_EN {
            get {
                return ResourceManager.GetString("FocasEx_52_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_52_JP {
            get {
                return ResourceManager.GetString("FocasEx_52_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_53_EN {
            get {
                return ResourceManager.GetString("FocasEx_53_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_53_JP {
            get {
                return ResourceManager.GetString("FocasEx_53_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_54_EN {
            get {
                return ResourceManager.GetString("FocasEx_54_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_54_JP {
            get {
                return ResourceManager.GetString("FocasEx_54_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_55_EN {
            get {
                return ResourceManager.GetString("FocasEx_55_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_55_JP {
            get {
                return ResourceManager.GetString("FocasEx_55_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_56_EN {
            get {
                return ResourceManager.GetString("FocasEx_56_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_56_JP {
            get {
                return ResourceManager.GetString("FocasEx_56_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_57_EN {
            get {
                return ResourceManager.GetString("FocasEx_57_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_57_JP {
            get {
                return ResourceManager.GetString("FocasEx_57_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_58_EN {
            get {
                return ResourceManager.GetString("FocasEx_58_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_58_JP {
            get {
                return ResourceManager.GetString("FocasEx_58_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_59_EN {
            get {
                return ResourceManager.GetString("FocasEx_59_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_59_JP {
            get {
                return ResourceManager.GetString("FocasEx_59_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_6_EN {
            get {
                return ResourceManager.GetString("FocasEx_6_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_6_JP {
            get {
                return ResourceManager.GetString("FocasEx_6_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_60_EN {
            get {
                return ResourceManager.GetString("FocasEx_60_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_60_JP {
            get {
                return ResourceManager.GetString("FocasEx_60_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_61_EN {
            get {
                return ResourceManager.GetString("FocasEx_61_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_61_JP {
            get {
                return ResourceManager.GetString("FocasEx_61_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_62_EN {
            get {
                return ResourceManager.GetString("FocasEx_62_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_62_JP {
            get {
                return ResourceManager.GetString("FocasEx_62_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_63_EN {
            get {
                return ResourceManager.GetString("FocasEx_63_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_63_JP {
            get {
                return ResourceManager.GetString("FocasEx_63_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_64_EN {
            get {
                return ResourceManager.GetString("FocasEx_64_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_64_JP {
            get {
                return ResourceManager.GetString("FocasEx_64_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_65_EN {
            get {
                return ResourceManager.GetString("FocasEx_65_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_65_JP {
            get {
                return ResourceManager.GetString("FocasEx_65_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_66_EN {
            get {
                return ResourceManager.GetString("FocasEx_66_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_66_JP {
            get {
                return ResourceManager.GetString("FocasEx_66_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_67_EN {
            get {
                return ResourceManager.GetString("FocasEx_67_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_67_JP {
            get {
                return ResourceManager.GetString("FocasEx_67_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_68_EN {
            get {
                return ResourceManager.GetString("FocasEx_68_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_68_JP {
            get {
                return ResourceManager.GetString("FocasEx_68_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_69_EN {
            get {
                return ResourceManager.GetString("FocasEx_69_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_69_JP {
            get {
                return ResourceManager.GetString("FocasEx_69_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_7_EN {
            get {
                return ResourceManager.GetString("FocasEx_7_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_7_JP {
            get {
                return ResourceManager.GetString("FocasEx_7_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_70_EN {
            get {
                return ResourceManager.GetString("FocasEx_70_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_70_JP {
            get {
                return ResourceManager.GetString("FocasEx_70_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_71_EN {
            get {
                return ResourceManager.GetString("FocasEx_71_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_71_JP {
            get {
                return ResourceManager.GetString("FocasEx_71_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_72_EN {
            get {
                return ResourceManager.GetString("FocasEx_72_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_72_JP {
            get {
                return ResourceManager.GetString("FocasEx_72_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_73_EN {
            get {
                return ResourceManager.GetString("FocasEx_73_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_73_JP {
            get {
                return ResourceManager.GetString("FocasEx_73_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_74_EN {
            get {
                return ResourceManager.GetString("FocasEx_74_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_74_JP {
            get {
                return ResourceManager.GetString("FocasEx_74_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_75_EN {
            get {
                return ResourceManager.GetString("FocasEx_75_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_75_JP {
            get {
                return ResourceManager.GetString("FocasEx_75_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_76_EN {
            get {
                return ResourceManager.GetString("FocasEx_76_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_76_JP {
            get {
                return ResourceManager.GetString("FocasEx_76_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_8_EN {
            get {
                return ResourceManager.GetString("FocasEx_8_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_8_JP {
            get {
                return ResourceManager.GetString("FocasEx_8_JP", resourceCulture);
            }
        }
        
        internal static string FocasEx_9_EN {
            get {
                return ResourceManager.GetString("FocasEx_9_EN", resourceCulture);
            }
        }
        
        internal static string FocasEx_9_JP {
            get {
                return ResourceManager.GetString("FocasEx_9_JP", resourceCulture);
            }
        }
        
        internal static string GCodeList_1_EN {
            get {
                return ResourceManager.GetString("GCodeList_1_EN", resourceCulture);
            }
        }
        
        internal static string GCodeList_1_JP {
            get {
                return ResourceManager.GetString("GCodeList_1_JP", resourceCulture);
            }
        }
        
        internal static string GCodeList_2_EN {
            get {
                return ResourceManager.GetString("GCodeList_2_EN", resourceCulture);
            }
        }
        
        internal static string GCodeList_2_JP {
            get {
                return ResourceManager.GetString("GCodeList_2_JP", resourceCulture);
            }
        }
        
        internal static string GCodeList_3_EN {
            get {
                return ResourceManager.GetString("GCodeList_3_EN", resourceCulture);
            }
        }
        
        internal static string GCodeList_3_JP {
            get {
                return ResourceManager.GetString("GCodeList_3_JP", resourceCulture);
            }
        }
        
        internal static string McStrokeValue_1_EN {
            get {
                return ResourceManager.GetString("McStrokeValue_1_EN", resourceCulture);
            }
        }
        
        internal static string McStrokeValue_1_JP {
            get {
                return ResourceManager.GetString("McStrokeValue_1_JP", resourceCulture);
            }
        }
        
        internal static string McVarAdrs_1_EN {
            get {
                return ResourceManager.GetString("McVarAdrs_1_EN", resourceCulture);
            }
        }
        
        internal static string McVarAdrs_1_JP {
            get {
                return ResourceManager.GetString("McVarAdrs_1_JP", resourceCulture);
            }
        }
        
        internal static string McVarAdrs_2_EN {
            get {
                return ResourceManager.GetString("McVarAdrs_2_EN", resourceCulture);
            }
        }
        
        internal static string McVarAdrs_2_JP {
            get {
                return ResourceManager.GetString("McVarAdrs_2_JP", resourceCulture);
            }
        }
        
        internal static string McVarAdrs_3_EN {
            get {
                return ResourceManager.GetString("McVarAdrs_3_EN", resourceCulture);
            }
        }
        
        internal static string McVarAdrs_3_JP {
            get {
                return ResourceManager.GetString("McVarAdrs_3_JP", resourceCulture);
            }
        }
        
        internal static string McVarAdrs_4_EN {
            get {
                return ResourceManager.GetString("McVarAdrs_4_EN", resourceCulture);
            }
        }
        
        internal static string McVarAdrs_4_JP {
            get {
                return ResourceManager.GetString("McVarAdrs_4_JP", resourceCulture);
            }
        }
        
        internal static string McVarAdrs_5_EN {
            get {
                return ResourceManager.GetString("McVarAdrs_5_EN", resourceCulture);
            }
        }
        
        internal static string McVarAdrs_5_JP {
            get {
                return ResourceManager.GetString("McVarAdrs_5_JP", resourceCulture);
            }
        }
        
        internal static string McVarAdrs_6_EN {
            get {
                return ResourceManager.GetString("McVarAdrs_6_EN", resourceCulture);
            }
        }
        
        internal static string McVarAdrs_6_JP {
            get {
                return ResourceManager.GetString("McVarAdrs_6_JP", resourceCulture);
            }
        }
        
        internal static string McVarAdrs_7_EN {
            get {
                return ResourceManager.GetString("McVarAdrs_7_EN", resourceCulture);
            }
        }
        
        internal static string McVarAdrs_7_JP {
            get {
                return ResourceManager.GetString("McVarAdrs_7_JP", resourceCulture);
            }
        }
        
        internal static string McVarAdrs_8_EN {
            get {
                return ResourceManager.GetString("McVarAdrs_8_EN", resourceCulture);
            }
        }
        
        internal static string McVarAdrs_8_JP {
            get {
                return ResourceManager.GetString("McVarAdrs_8_JP", resourceCulture);
            }
        }
        
        internal static string McVarAdrs_9_EN {
            get {
                return ResourceManager.GetString("McVarAdrs_9_EN", resourceCulture);
            }
        }
        
        internal static string McVarAdrs_9_JP {
            get {
                return ResourceManager.GetString("McVarAdrs_9_JP", resourceCulture);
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
        
        internal static string TCodeSourceType_3_EN {
            get {
                return ResourceManager.GetString("TCodeSourceType_3_EN", resourceCulture);
            }
        }
        
        internal static string TCodeSourceType_3_JP {
            get {
                return ResourceManager.GetString("TCodeSourceType_3_JP", resourceCulture);
            }
        }
    }
}
