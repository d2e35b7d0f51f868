// Data contracts the server operations of MainServiceReference carry, written from their use in WebService.
using System;
using System.Collections.Generic;
using System.Linq;

namespace GalleVio
{
    public partial class AggDailyOperationRate
    {
    }
    public partial class AiAbnormalityTrendConfig
    {
    }
    public partial class AiAutoRecreateConfig
    {
    }
    public partial class AiChatHistory
    {
    }
    public partial class AlarmInfo
    {
    }
    public partial class AppManual
    {
        /// <summary>The menu whose screen the page explains, the program (its exe's name) and the page</summary>
        public string MenuId { get; set; } = "";
        public string SoftwareName { get; set; } = "";
        public string ManualUrl { get; set; } = "";
    }
    public partial class AppMenu
    {
    }
    public partial class AutoLearningConfig
    {
    }
    public partial class AutoLearningInfo
    {
    }
    public partial class BbsInfo
    {
    }
    public partial class BbsPost
    {
    }
    public partial class BudgetInformation
    {
    }
    public partial class Bytes
    {
    }
    public partial class CallbackRegistArgs
    {
        public string EdgeDeviceId { get; set; }
        public string McId { get; set; }
    }
    public partial class ChipDischargeExpressionInfo
    {
    }
    public partial class ChipFragAutoTuneProgressInfo
    {
        public string McId { get; set; } = "";
    }
    /// <summary>
    /// A file as the client has it (path under the root, size, time, SHA-512), for CompareAndReadFiles.
    /// </summary>
    public partial class ClientFileInfo
    {
        public string Path { get; set; } = "";
        public long Length { get; set; }
        public DateTime LastWriteTime { get; set; }
        public byte[] Sha512 { get; set; }
    }
    public partial class ConfigIds
    {
    }
    public partial class ConsumableResetLog
    {
    }
    public partial class Consumables
    {
    }
    /// <summary>The outside tool catalog site: its home page, the page a session starts on, the search results' address, and the company's login there</summary>
    public partial class CuttingToolCatalogInfo
    {
        public string HomeUrl { get; set; } = "";
        public string StartUrl { get; set; } = "";
        public string ResultBaseUrl { get; set; } = "";
        public string Id { get; set; } = "";
        public string Password { get; set; } = "";
    }
    public partial class DataDisclosureInfosToMaker
    {
    }
    public partial class DbResult
    {
    }
    public partial class DuplicateDeleteCondition
    {
    }
    public partial class EdgeDeviceMngInfo
    {
    }
    public partial class EventHubInfo
    {
        public bool EventHubEnabled { get; set; }
        public System.Collections.Generic.List<string> TargetMcIds { get; set; }
    }
    public partial class FileInfoForReadMcAdditionalFiles
    {
        public FileInfoForReadMcAdditionalFiles()
        {
        }
        public FileInfoForReadMcAdditionalFiles(string name, long length)
        {
        }
    }
    public partial class FileInfos
    {
    }
    public partial class FloorPlanInfo
    {
    }
    public partial class GetCallbackNotificationsArgs
    {
        public string EdgeDeviceId { get; set; }
        public string McId { get; set; }
    }
    /// <summary>
    /// Which machines GetMcKeyListWithMcArgs returns: those of the given ids, or (no ids) those of the given major
    /// types, of the user's own company only when MyCompanyOnly is set.
    /// </summary>
    public partial class GetMcArgs
    {
        public GetMcArgs()
        {
        }
        public GetMcArgs(bool myCompanyOnly, List<MachineMajorType> majorTypes)
        {
            MyCompanyOnly = myCompanyOnly;
            MajorTypes = majorTypes;
        }
        public GetMcArgs(string mcId)
        {
            McIds = new List<string> { mcId };
        }
        public bool MyCompanyOnly { get; set; }
        public List<MachineMajorType> MajorTypes { get; set; } = new List<MachineMajorType>();
        public List<string> McIds { get; set; } = new List<string>();
        public bool AddDataDisclosureToMaker { get; set; }
        public bool StrokesRefresh { get; set; }
    }
    /// <summary>
    /// Which machines GetMcInfoLites returns: those of the given major types, of the user's own company only when
    /// MyCompanyOnly is set; FromCache lets the server answer from its cache.
    /// </summary>
    public partial class GetMcLiteArgs
    {
        public GetMcLiteArgs()
        {
        }
        public GetMcLiteArgs(bool myCompanyOnly, List<MachineMajorType> majorTypes, bool fromCache)
        {
            MyCompanyOnly = myCompanyOnly;
            MajorTypes = majorTypes;
            FromCache = fromCache;
        }
        public bool MyCompanyOnly { get; set; }
        public List<MachineMajorType> MajorTypes { get; set; } = new List<MachineMajorType>();
        public bool FromCache { get; set; }
    }
    public partial class GetOperationTimesArgs
    {
        public System.Collections.Generic.List<string> McIds { get; set; }
    }
    public partial class GetProcessTrendsArgs
    {
        public System.Collections.Generic.List<GalleVio.GetProcessTrendsArgsItem> Items { get; set; } = new System.Collections.Generic.List<GalleVio.GetProcessTrendsArgsItem>();
    }
    public partial class GetToolProcessTimesArgs
    {
        public string McId { get; set; }
    }
    public partial class HumanDetectTermsAgreementInfo
    {
    }
    public partial class ImageAiAlarmResultItemData
    {
    }
    public partial class ImageBytes
    {
    }
    public partial class InHouseAppInfo
    {
    }
    public partial class KomMicsOption
    {
    }
    public partial class KomMicsOptionRequestInfo : Ralvero.Common.Data.ConfigBase
    {

        private Ralvero.Common.Data.IniFlow<KomMicsOptionRequestInfo> Flow
        {
            get
            {
                var flow = new Ralvero.Common.Data.IniFlow<KomMicsOptionRequestInfo>(this);
                return flow;
            }
        }
        protected override bool ReadInner(Ralvero.Common.Data.IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(Ralvero.Common.Data.IniBase ini, bool all) => Flow.Write(ini, all);
    }
    public partial class LearningModelInfo
    {
    }
    public partial class LoadViewData
    {
    }
    public partial class LoadViewsArgs
    {
        public string McId { get; set; }
    }
    /// <summary>An edge device registered for a logger: its id, the PC it runs on and the machine kind it watches</summary>
    public partial class LoggerDeviceManagementInfo
    {
        public string DeviceId { get; set; } = "";
        public string PcName { get; set; } = "";
        public MachineMajorType MajorType { get; set; }
        /// <summary>The viewer's initialisation lets the user pick the machine kind</summary>
        public bool MajorTypeSelectable { get; set; }
        /// <summary>A device used only to manage loggers</summary>
        public bool LoggerManagerUse { get; set; }
    }
    public partial class LoggerToolConfigChangeInfo
    {
    }
    /// <summary>
    /// Who logs in, from where and with which program: what Login and LoginWithPassword send.
    /// </summary>
    public partial class LoginArgs : IPersonalInfo
    {
        public string AppName { get; set; }
        public string AppVersion { get; set; }
        public string ClientIpAddress { get; set; }
        public string Department { get; set; }
        public bool DeveloperDebug { get; set; }
        public string Division { get; set; }
        public string Group { get; set; }
        public string IpAddress { get; set; }
        public bool IsManual { get; set; }
        public bool IsRelogin { get; set; }
        public string Language { get; set; }
        public System.DateTimeOffset LocalDate { get; set; }
        public string LoginIdentificationStr { get; set; }
        public string LoginKey { get; set; }
        public string PcAuthenticationKey { get; set; }
        public string PcKey { get; set; }
        public string PcName { get; set; }
        public string PcNameShort { get; set; }
        public string PcOsVersion { get; set; }
        public string PcOsVersionNo { get; set; }
        public string PcUser { get; set; }
        public string OperationUser { get; set; }
        public string PersonalName { get; set; }
        public string Place { get; set; }
        public string UserCompanyName { get; set; }
        public string UserMailAddress { get; set; }
        public long UtcOffset { get; set; }
        public string ViewerId { get; set; }
        public string WirelessIpAddress { get; set; }

        public T ClonePersonalInfo<T>() where T : IPersonalInfo, new()
        {
            return new T
            {
                UserCompanyName = UserCompanyName,
                Place = Place,
                Department = Department,
                Group = Group,
                Division = Division,
                PersonalName = PersonalName,
                UserMailAddress = UserMailAddress,
            };
        }
    }
    public partial class LogoUseCountry
    {
    }
    public partial class MachineMajorTypeSupport
    {
    }
    public partial class MachineMaker
    {
        public string MakerCode { get; set; } = "";
        public MakerNameText Names { get; set; } = new MakerNameText();
        public SqlServerModel.CountryType Country { get; set; }
        /// <summary>The maker that stands for any maker not in the list</summary>
        public bool IsOther { get; set; }
    }
    public partial class MachineryShareInfo
    {
    }
    public partial class MailNotificationData
    {
    }
    public partial class MailNotificationSendData
    {
        public string EventType { get; set; }
    }
    public partial class MailUnsubscribeConfig
    {
    }
    public partial class McDocumentInfo
    {
    }
    public partial class McProcessModelInfo
    {
    }
    public partial class McReaitimeState
    {
        public System.Collections.Generic.Dictionary<int, int> CurrentOperationElapsedTimes { get; set; }
        public int OperationType { get; set; }
        public string PauseComment { get; set; }
        public bool PrevIsProcess { get; set; }
        public string ProgramNo { get; set; }
    }
    public partial class McTypeInfo
    {
        public McTypeInfo() { }
        public McTypeInfo(int? mcTypeId, string mcTypeName)
        {
            McTypeId = mcTypeId;
            McTypeName = mcTypeName;
        }
        public int? McTypeId { get; set; }
        public string McTypeName { get; set; }
        /// <summary>The machine kinds the type is offered for</summary>
        public System.Collections.Generic.List<MachineMajorType> MachineMajorTypes { get; set; } = new System.Collections.Generic.List<MachineMajorType>();
    }
    public partial class NotificationHistory
    {
    }
    public partial class NotificationSetting
    {
    }
    public partial class OperationTimes
    {
    }
    public partial class PartsNoFormat
    {
    }
    public partial class PartsNumInfoForLogger
    {
    }
    public partial class PauseReasonTimes
    {
    }
    public partial class PauseToolTimes
    {
    }
    public partial class PcAuthenticationInfo
    {
    }
    public partial class PcAuthenticationRequestInfo
    {
    }
    public partial class PinState
    {
    }
    public partial class PotentialDataSet
    {
        public PotentialDataSet()
        {
        }
        public PotentialDataSet(List<object> items)
        {
            Items = items ?? new List<object>();
        }
        public List<object> Items { get; set; } = new List<object>();
    }
    public partial class PowerMeterInfo
    {
    }
    /// <summary>The tools one process (part, process name, main program) of a machine used</summary>
    public partial class ProcessToolInfo : GalleVio.AutomaticProductionLoads.IProcessInfo
    {
        public string McId { get; set; } = "";
        public string WorkPartsNo { get; set; } = "";
        public string ProcessName { get; set; } = "";
        public string MainPrgNo { get; set; } = "";
        /// <summary>The tool numbers, comma-separated</summary>
        public string UsedTools { get; set; } = "";
        public List<string> UsedToolsList => (UsedTools ?? "").Split(',').Select(x => x.Trim()).Where(x => x.Length > 0).ToList();
        string GalleVio.AutomaticProductionLoads.IProcessInfo.PartsNum => WorkPartsNo;
        string GalleVio.AutomaticProductionLoads.IProcessInfo.MainProgramName => MainPrgNo;
    }
    public partial class ProductionScheduleCsvInfo
    {
    }
    public partial class ProductionVolumeForProcessEnd
    {
    }
    /// <summary>A machine's feature settings for a process (the features confirmed as not usable on it)</summary>
    public partial class ProgramEvaluationFeatureConfig : GalleVio.ProgramEvaluations.Configs.ProgramEvaluationFeatureConfigBase
    {
    }
    public partial class PublicLoginInfo
    {
    }
    public partial class RemoteConfig
    {
        /// <summary>The machine's remote cameras</summary>
        public GalleVio.Remotes.RemoteCameraConfig CameraConfig { get; set; }
    }
    public partial class RemoteDesktopConfig
    {
    }
    public partial class RemoteDesktopHistory
    {
    }
    public partial class RemoteDesktopInfo
    {
    }
    public partial class RemoteState
    {
    }
    public partial class RemoteSupportInfo
    {
    }
    public partial class ReportSendInfo
    {
    }
    public partial class ReportSendInfoKey
    {
    }
    public partial class RingSensorInfo
    {
    }
    public partial class ScheduleDataList
    {
    }
    public partial class ServerConfigForEditing
    {
    }
    /// <summary>
    /// A file the client asked for, compared with the server's copy: IsMatch when the client's copy is the same, else
    /// the server's bytes.
    /// </summary>
    public partial class ServerFileCompareAndReadData : ServerFileReadData2
    {
        public bool IsMatch { get; set; }
    }
    /// <summary>
    /// A file on the server: its path under the root, whether it exists, its size, time and SHA-512.
    /// </summary>
    public partial class ServerFileInfo
    {
        public string Path { get; set; } = "";
        public string Name => System.IO.Path.GetFileName(Path ?? "");
        public string FullName => Path ?? "";
        public string Extension => System.IO.Path.GetExtension(Path ?? "");
        public bool Exists { get; set; }
        public long Length { get; set; }
        public DateTime LastWriteTime { get; set; }
        public byte[] Sha512 { get; set; }
        public bool IsHashError { get; set; }
    }
    /// <summary>
    /// A file read from the server: its information and its bytes.
    /// </summary>
    public partial class ServerFileReadData2
    {
        public string Path { get; set; } = "";
        public ServerFileInfo Info { get; set; } = new ServerFileInfo();
        public ServerFileInfo File => Info;
        public string Name => System.IO.Path.GetFileName(Path ?? "");
        public byte[] Values { get; set; }
    }
    public partial class ServerFileWriteData
    {
        public string Path { get; set; }
        public byte[] Values { get; set; }
    }
    /// <summary>Specific cutting force Kc [N/mm²] of some work materials, one value per feed (-999999: none)</summary>
    public partial class SpecificCutForceKcInfo
    {
        /// <summary>The feeds [mm/tooth] the Kcs stand for</summary>
        public static List<double> FeedSpeeds { get; } = new List<double> { 0.1, 0.2, 0.3, 0.4, 0.5 };
        public List<int> WorkMaterialIds { get; set; } = new List<int>();
        public List<double> Kcs { get; set; } = new List<double>();
        /// <summary>The feeds and Kcs that have a value</summary>
        public (List<double> feeds, List<double> kcs) GetValidKcs()
        {
            var valid = FeedSpeeds.Zip(Kcs, (f, k) => (f, k)).Where(x => Math.Abs(x.k - -999999d) > 1e-6).ToList();
            return (valid.Select(x => x.f).ToList(), valid.Select(x => x.k).ToList());
        }
    }
    /// <summary>
    /// Where a data attribute's standard cutting conditions come from: the users whose conditions apply, in
    /// order of priority (their companies in RelatedUsers, user name → company).
    /// </summary>
    public partial class StandardCCApplyInfo
    {
        /// <summary>The data attribute (0: the conditions of no attribute)</summary>
        public int DataAttributeId { get; set; }
        public string AttributeName { get; set; } = "";
        /// <summary>The attribute is the administrator's (not editable here)</summary>
        public bool AttIsAdmin { get; set; }
        public string Priority1UserName { get; set; } = "";
        public string Priority2UserName { get; set; } = "";
        public string Priority3UserName { get; set; } = "";
        public Dictionary<string, string> RelatedUsers { get; set; } = new Dictionary<string, string>();
    }
    public partial class StandardCCUpdateInfo
    {
    }
    public partial class SubProcessTimes
    {
    }
    public partial class TermsAgreementInfo
    {
    }
    public partial class Title
    {
    }
    public partial class ToolBase
    {
    }
    public partial class ToolManageLockInfo
    {
    }
    public partial class ToolManufacture
    {
    }
    public partial class UsageInfo
    {
    }
    public partial class UserUsageMaterial
    {
        public int WorkMaterialId { get; set; }
    }
    public partial class ViewerLoginSummary
    {
    }
    public partial class ViewerLoginSummaryDaily
    {
    }
    public partial class WelderAbnormalDetExpInfo
    {
    }
    public partial class WelderAbnormalPreDetConfig
    {
    }
    /// <summary>
    /// The wire's melting rate for one wire diameter, wire type, gas and protruding length:
    /// A × current + B × current² (g/min).
    /// </summary>
    public partial class WeldingCoefficient
    {
        public double A { get; set; }
        public double B { get; set; }

        public double MeltingRate(double current) => A * current + B * current * current;

        /// <summary>The coefficients give a melting rate (none are zero rows of an unknown wire)</summary>
        public bool Valid => A > 0 || B > 0;
    }
    public partial class WeldingCoefficientKey
    {
    }
    public partial class WindowsUpdateLoginInfo
    {
    }
    public partial class WorkerWorkTimes
    {
    }
    public partial class WorkMaterial
    {
        public string Name { get; set; }
    }
    public partial class WorkMaterialCategory
    {
    }
}
