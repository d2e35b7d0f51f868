namespace SysaDex.Properties
{
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal class Resources
    {

        private static global::System.Resources.ResourceManager resourceMan;

        private static global::System.Globalization.CultureInfo resourceCulture;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Resources()
        {
        }

        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager
        {
            get
            {
                if ((resourceMan == null))
                {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("SysaDex.Properties.Resources", typeof(Resources).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }

        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture
        {
            get
            {
                return resourceCulture;
            }
            set
            {
                resourceCulture = value;
            }
        }

        internal static string ErrBTXSaveFailed
        {
            get
            {
                return ResourceManager.GetString("ErrBTXSaveFailed", resourceCulture);
            }
        }

        internal static string ErrConfigBRIDAVELInvalidJSON
        {
            get
            {
                return ResourceManager.GetString("ErrConfigBRIDAVELInvalidJSON", resourceCulture);
            }
        }

        internal static string ErrConfigBRIDAVELNotExist
        {
            get
            {
                return ResourceManager.GetString("ErrConfigBRIDAVELNotExist", resourceCulture);
            }
        }

        internal static string ErrInputITLSetting
        {
            get
            {
                return ResourceManager.GetString("ErrInputITLSetting", resourceCulture);
            }
        }

        internal static string ErrInputLANMEVELPassword
        {
            get
            {
                return ResourceManager.GetString("ErrInputLANMEVELPassword", resourceCulture);
            }
        }

        internal static string ErrInputMUJINURL
        {
            get
            {
                return ResourceManager.GetString("ErrInputMUJINURL", resourceCulture);
            }
        }

        internal static string ErrInputLANMEVELUser
        {
            get
            {
                return ResourceManager.GetString("ErrInputLANMEVELUser", resourceCulture);
            }
        }

        internal static string ErrInputOutputFolder
        {
            get
            {
                return ResourceManager.GetString("ErrInputOutputFolder", resourceCulture);
            }
        }

        internal static string ErrInputRobotFile
        {
            get
            {
                return ResourceManager.GetString("ErrInputRobotFile", resourceCulture);
            }
        }

        internal static string ErrInputRobotType
        {
            get
            {
                return ResourceManager.GetString("ErrInputRobotType", resourceCulture);
            }
        }

        internal static string ErrInputRSTNotNumber
        {
            get
            {
                return ResourceManager.GetString("ErrInputRSTNotNumber", resourceCulture);
            }
        }

        internal static string ErrInputTeachFile
        {
            get
            {
                return ResourceManager.GetString("ErrInputTeachFile", resourceCulture);
            }
        }

        internal static string ErrInputUVChange
        {
            get
            {
                return ResourceManager.GetString("ErrInputUVChange", resourceCulture);
            }
        }

        internal static string ErrInputUVNotNumber
        {
            get
            {
                return ResourceManager.GetString("ErrInputUVNotNumber", resourceCulture);
            }
        }

        internal static string ErrInputWorkFile
        {
            get
            {
                return ResourceManager.GetString("ErrInputWorkFile", resourceCulture);
            }
        }

        internal static string ErrInputWorkPartName
        {
            get
            {
                return ResourceManager.GetString("ErrInputWorkPartName", resourceCulture);
            }
        }

        internal static string ErrITLSaveFailed
        {
            get
            {
                return ResourceManager.GetString("ErrITLSaveFailed", resourceCulture);
            }
        }

        internal static string ErrITLSettingInvalidJSON
        {
            get
            {
                return ResourceManager.GetString("ErrITLSettingInvalidJSON", resourceCulture);
            }
        }

        internal static string ErrITLSettingNotExist
        {
            get
            {
                return ResourceManager.GetString("ErrITLSettingNotExist", resourceCulture);
            }
        }

        internal static string ErrITLSettingUVSteadyNotExist
        {
            get
            {
                return ResourceManager.GetString("ErrITLSettingUVSteadyNotExist", resourceCulture);
            }
        }

        internal static string ErrMachineDataFileNotExist
        {
            get
            {
                return ResourceManager.GetString("ErrMachineDataFileNotExist", resourceCulture);
            }
        }

        internal static string ErrMachineDataNoNotExist
        {
            get
            {
                return ResourceManager.GetString("ErrMachineDataNoNotExist", resourceCulture);
            }
        }

        internal static string ErrModelFileInvalid
        {
            get
            {
                return ResourceManager.GetString("ErrModelFileInvalid", resourceCulture);
            }
        }

        internal static string ErrModelFileInvalidKindAxis
        {
            get
            {
                return ResourceManager.GetString("ErrModelFileInvalidKindAxis", resourceCulture);
            }
        }

        internal static string ErrMountValueInvalid
        {
            get
            {
                return ResourceManager.GetString("ErrMountValueInvalid", resourceCulture);
            }
        }

        internal static string ErrMountValueMinus
        {
            get
            {
                return ResourceManager.GetString("ErrMountValueMinus", resourceCulture);
            }
        }

        internal static string ErrLANMEVELServerAccess
        {
            get
            {
                return ResourceManager.GetString("ErrLANMEVELServerAccess", resourceCulture);
            }
        }

        internal static string ErrLANMEVELServerCreateFolder
        {
            get
            {
                return ResourceManager.GetString("ErrLANMEVELServerCreateFolder", resourceCulture);
            }
        }

        internal static string ErrLANMEVELServerUpload
        {
            get
            {
                return ResourceManager.GetString("ErrLANMEVELServerUpload", resourceCulture);
            }
        }

        internal static string ErrNoRobotInfo
        {
            get
            {
                return ResourceManager.GetString("ErrNoRobotInfo", resourceCulture);
            }
        }

        internal static string ErrNoTorch
        {
            get
            {
                return ResourceManager.GetString("ErrNoTorch", resourceCulture);
            }
        }

        internal static string ErrOutputFolderInvalid
        {
            get
            {
                return ResourceManager.GetString("ErrOutputFolderInvalid", resourceCulture);
            }
        }

        internal static string ErrOutputFolderNotExist
        {
            get
            {
                return ResourceManager.GetString("ErrOutputFolderNotExist", resourceCulture);
            }
        }

        internal static string ErrParseMachineData
        {
            get
            {
                return ResourceManager.GetString("ErrParseMachineData", resourceCulture);
            }
        }

        internal static string ErrParseRobotCSV
        {
            get
            {
                return ResourceManager.GetString("ErrParseRobotCSV", resourceCulture);
            }
        }

        internal static string ErrPTXTUnknownRobot
        {
            get
            {
                return ResourceManager.GetString("ErrPTXTUnknownRobot", resourceCulture);
            }
        }

        internal static string ErrReadMachineData
        {
            get
            {
                return ResourceManager.GetString("ErrReadMachineData", resourceCulture);
            }
        }

        internal static string ErrReadRobotCSV
        {
            get
            {
                return ResourceManager.GetString("ErrReadRobotCSV", resourceCulture);
            }
        }

        internal static string ErrReadRobotFile
        {
            get
            {
                return ResourceManager.GetString("ErrReadRobotFile", resourceCulture);
            }
        }

        internal static string ErrReadTeachFile
        {
            get
            {
                return ResourceManager.GetString("ErrReadTeachFile", resourceCulture);
            }
        }

        internal static string ErrReadWorkFile
        {
            get
            {
                return ResourceManager.GetString("ErrReadWorkFile", resourceCulture);
            }
        }

        internal static string ErrRobotAxisOrder
        {
            get
            {
                return ResourceManager.GetString("ErrRobotAxisOrder", resourceCulture);
            }
        }

        internal static string ErrRobotAxisTree
        {
            get
            {
                return ResourceManager.GetString("ErrRobotAxisTree", resourceCulture);
            }
        }

        internal static string ErrRobotCSVEmpty
        {
            get
            {
                return ResourceManager.GetString("ErrRobotCSVEmpty", resourceCulture);
            }
        }

        internal static string ErrRobotFileInvalidAxis
        {
            get
            {
                return ResourceManager.GetString("ErrRobotFileInvalidAxis", resourceCulture);
            }
        }

        internal static string ErrRobotFileNotExist
        {
            get
            {
                return ResourceManager.GetString("ErrRobotFileNotExist", resourceCulture);
            }
        }

        internal static string ErrRobotNoAxis
        {
            get
            {
                return ResourceManager.GetString("ErrRobotNoAxis", resourceCulture);
            }
        }

        internal static string ErrSameAxis
        {
            get
            {
                return ResourceManager.GetString("ErrSameAxis", resourceCulture);
            }
        }

        internal static string ErrSelectRobotType
        {
            get
            {
                return ResourceManager.GetString("ErrSelectRobotType", resourceCulture);
            }
        }

        internal static string ErrSelectWorkPart
        {
            get
            {
                return ResourceManager.GetString("ErrSelectWorkPart", resourceCulture);
            }
        }

        internal static string ErrTeachFileExtension
        {
            get
            {
                return ResourceManager.GetString("ErrTeachFileExtension", resourceCulture);
            }
        }

        internal static string ErrTeachFileInvalidLine
        {
            get
            {
                return ResourceManager.GetString("ErrTeachFileInvalidLine", resourceCulture);
            }
        }

        internal static string ErrTeachFileInvalidStep
        {
            get
            {
                return ResourceManager.GetString("ErrTeachFileInvalidStep", resourceCulture);
            }
        }

        internal static string ErrTeachFileNotExist
        {
            get
            {
                return ResourceManager.GetString("ErrTeachFileNotExist", resourceCulture);
            }
        }

        internal static string ErrTeachFileStepDuplicate
        {
            get
            {
                return ResourceManager.GetString("ErrTeachFileStepDuplicate", resourceCulture);
            }
        }

        internal static string ErrTorchDuplicate
        {
            get
            {
                return ResourceManager.GetString("ErrTorchDuplicate", resourceCulture);
            }
        }

        internal static string ErrTorchInWorkFile
        {
            get
            {
                return ResourceManager.GetString("ErrTorchInWorkFile", resourceCulture);
            }
        }

        internal static string ErrTorchInvalidTree
        {
            get
            {
                return ResourceManager.GetString("ErrTorchInvalidTree", resourceCulture);
            }
        }

        internal static string ErrUnknown
        {
            get
            {
                return ResourceManager.GetString("ErrUnknown", resourceCulture);
            }
        }

        internal static string ErrVirfitProjectInvalid
        {
            get
            {
                return ResourceManager.GetString("ErrVirfitProjectInvalid", resourceCulture);
            }
        }

        internal static string ErrWorkAxisOrder
        {
            get
            {
                return ResourceManager.GetString("ErrWorkAxisOrder", resourceCulture);
            }
        }

        internal static string ErrWorkAxisTree
        {
            get
            {
                return ResourceManager.GetString("ErrWorkAxisTree", resourceCulture);
            }
        }

        internal static string ErrWorkAxisTreeMulti
        {
            get
            {
                return ResourceManager.GetString("ErrWorkAxisTreeMulti", resourceCulture);
            }
        }

        internal static string ErrWorkFileInvalidAxis
        {
            get
            {
                return ResourceManager.GetString("ErrWorkFileInvalidAxis", resourceCulture);
            }
        }

        internal static string ErrWorkFileNotExist
        {
            get
            {
                return ResourceManager.GetString("ErrWorkFileNotExist", resourceCulture);
            }
        }

        internal static string ErrXMLSaveFailed
        {
            get
            {
                return ResourceManager.GetString("ErrXMLSaveFailed", resourceCulture);
            }
        }

        internal static string ErrYobi1Duplicate
        {
            get
            {
                return ResourceManager.GetString("ErrYobi1Duplicate", resourceCulture);
            }
        }

        internal static string ErrYobi1TeachFile
        {
            get
            {
                return ResourceManager.GetString("ErrYobi1TeachFile", resourceCulture);
            }
        }

        internal static string FileFilterMachineData
        {
            get
            {
                return ResourceManager.GetString("FileFilterMachineData", resourceCulture);
            }
        }

        internal static string FileFilterRobot
        {
            get
            {
                return ResourceManager.GetString("FileFilterRobot", resourceCulture);
            }
        }

        internal static string FileFilterTeaching
        {
            get
            {
                return ResourceManager.GetString("FileFilterTeaching", resourceCulture);
            }
        }

        internal static string FileFilterWork
        {
            get
            {
                return ResourceManager.GetString("FileFilterWork", resourceCulture);
            }
        }

        internal static string GuideInputOutputFolder
        {
            get
            {
                return ResourceManager.GetString("GuideInputOutputFolder", resourceCulture);
            }
        }

        internal static string LogAxisNotXYZ
        {
            get
            {
                return ResourceManager.GetString("LogAxisNotXYZ", resourceCulture);
            }
        }

        internal static string LogInfoInputFiles
        {
            get
            {
                return ResourceManager.GetString("LogInfoInputFiles", resourceCulture);
            }
        }

        internal static string LogInfoLANMEVEL
        {
            get
            {
                return ResourceManager.GetString("LogInfoLANMEVEL", resourceCulture);
            }
        }

        internal static string LogInfoOutputFolder
        {
            get
            {
                return ResourceManager.GetString("LogInfoOutputFolder", resourceCulture);
            }
        }

        internal static string LogInfoRobotType
        {
            get
            {
                return ResourceManager.GetString("LogInfoRobotType", resourceCulture);
            }
        }

        internal static string LogInfoTargetRobotLayer
        {
            get
            {
                return ResourceManager.GetString("LogInfoTargetRobotLayer", resourceCulture);
            }
        }

        internal static string LogInfoTargetRobotNo
        {
            get
            {
                return ResourceManager.GetString("LogInfoTargetRobotNo", resourceCulture);
            }
        }

        internal static string LogInfoTargetWorkLayer
        {
            get
            {
                return ResourceManager.GetString("LogInfoTargetWorkLayer", resourceCulture);
            }
        }

        internal static string LogInfoWorkPartName
        {
            get
            {
                return ResourceManager.GetString("LogInfoWorkPartName", resourceCulture);
            }
        }

        internal static string LogInvalidLayer
        {
            get
            {
                return ResourceManager.GetString("LogInvalidLayer", resourceCulture);
            }
        }

        internal static string LogPartNotSolid
        {
            get
            {
                return ResourceManager.GetString("LogPartNotSolid", resourceCulture);
            }
        }

        internal static string LogRobotFilePos
        {
            get
            {
                return ResourceManager.GetString("LogRobotFilePos", resourceCulture);
            }
        }

        internal static string LogTAxisInRobotWork
        {
            get
            {
                return ResourceManager.GetString("LogTAxisInRobotWork", resourceCulture);
            }
        }

        internal static string LogTraceConvCancel
        {
            get
            {
                return ResourceManager.GetString("LogTraceConvCancel", resourceCulture);
            }
        }

        internal static string LogTraceConvStart
        {
            get
            {
                return ResourceManager.GetString("LogTraceConvStart", resourceCulture);
            }
        }

        internal static string LogTraceConvSuccess
        {
            get
            {
                return ResourceManager.GetString("LogTraceConvSuccess", resourceCulture);
            }
        }

        internal static string LogTraceUploadStart
        {
            get
            {
                return ResourceManager.GetString("LogTraceUploadStart", resourceCulture);
            }
        }

        internal static string LogTraceUploadSuccess
        {
            get
            {
                return ResourceManager.GetString("LogTraceUploadSuccess", resourceCulture);
            }
        }

        internal static string LogWorkFileHasAxisT
        {
            get
            {
                return ResourceManager.GetString("LogWorkFileHasAxisT", resourceCulture);
            }
        }

        internal static string LogWorkFilePos
        {
            get
            {
                return ResourceManager.GetString("LogWorkFilePos", resourceCulture);
            }
        }

        internal static string LogYobi1
        {
            get
            {
                return ResourceManager.GetString("LogYobi1", resourceCulture);
            }
        }

        internal static string UIWorkListAxis
        {
            get
            {
                return ResourceManager.GetString("UIWorkListAxis", resourceCulture);
            }
        }

        internal static string UIWorkListHeaderAxis
        {
            get
            {
                return ResourceManager.GetString("UIWorkListHeaderAxis", resourceCulture);
            }
        }

        internal static string UIWorkListHeaderKind
        {
            get
            {
                return ResourceManager.GetString("UIWorkListHeaderKind", resourceCulture);
            }
        }

        internal static string UIWorkListHeaderLayer
        {
            get
            {
                return ResourceManager.GetString("UIWorkListHeaderLayer", resourceCulture);
            }
        }

        internal static string UIWorkListHeaderMount
        {
            get
            {
                return ResourceManager.GetString("UIWorkListHeaderMount", resourceCulture);
            }
        }

        internal static string UIWorkListHeaderName
        {
            get
            {
                return ResourceManager.GetString("UIWorkListHeaderName", resourceCulture);
            }
        }

        internal static string UIWorkListKindFix
        {
            get
            {
                return ResourceManager.GetString("UIWorkListKindFix", resourceCulture);
            }
        }

        internal static string UIWorkListKindRotate
        {
            get
            {
                return ResourceManager.GetString("UIWorkListKindRotate", resourceCulture);
            }
        }

        internal static string WarnInputMachineDataFile
        {
            get
            {
                return ResourceManager.GetString("WarnInputMachineDataFile", resourceCulture);
            }
        }

        internal static string YesNoConvert
        {
            get
            {
                return ResourceManager.GetString("YesNoConvert", resourceCulture);
            }
        }
    }
}
