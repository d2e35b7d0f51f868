using System;
using System.Collections.Generic;
using System.Linq;
using GalleVio.TransferRobots;
using Ralvero.Common;
using Ralvero.Common.Data;

namespace GalleVio.SqlServerModel
{
    /// <summary>A row's config: ConfigByte holds it as the config's string; the list columns mirror it</summary>
    public partial class TransferLinkInfo
    {
        public List<string> TargetMcIds => TargetMcIdsStr.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries).ToList();

        public TransferLinkInfoConfig GetConfig()
        {
            var config = new TransferLinkInfoConfig();
            config.FromConfigString(ConfigByte);
            return config;
        }

        public void SetConfig(TransferLinkInfoConfig config) => ConfigByte = config.ToConfigString();

        /// <summary>The row's columns from the edited config, and the config itself</summary>
        public void SetInfoFromConfig(TransferLinkInfoConfig config)
        {
            (InfoName, IsEnabled, TransferRobotId) = (config.InfoName, config.IsEnabled, config.TransferRobotId);
            TargetMcIdsStr = string.Join(",", config.TargetMcIds);
            SetConfig(config);
        }
    }

    /// <summary>A robot's state row: its operation and the detail kept as the detail's config string</summary>
    public partial class TransferRobotArmStateInfo
    {
        public TransferRobotOperationType TransferRobotOperationType
        {
            get => Enum.TryParse(TransferRobotOperationTypeInt, out TransferRobotOperationType x) ? x : TransferRobotOperationType.None;
            set => TransferRobotOperationTypeInt = ((int)value).ToString();
        }

        public TransferRobotArmStateDetail GetDetail()
        {
            var detail = new TransferRobotArmStateDetail();
            detail.FromConfigString(StatusDetail);
            return detail;
        }

        public void SetDetail(TransferRobotArmStateDetail detail) => StatusDetail = detail.ToConfigString();
    }

    static class TransferLinkIni
    {
        /// <summary>A string list kept as one comma-joined value</summary>
        public static void AddList<T>(this IniFlow<T> flow, Func<List<string>> get, Action<List<string>> set, string key) =>
            flow.AddSetGet(v => set(v.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries).ToList()), () => string.Join(",", get()), key, () => "");

        /// <summary>A dictionary of child configs kept as their list (each knows its key)</summary>
        public static void AddDic<T, TConfig>(this IniFlow<T> flow, Func<Dictionary<string, TConfig>> get, Func<TConfig, string> key, string section)
            where TConfig : ConfigBase, new()
        {
            var list = new List<TConfig>();
            flow.AddWrite(() => { list.Clear(); list.AddRange(get().Values); });
            flow.AddChildConfigList(() => list, section);
            flow.AddRead(() => { var dic = get(); dic.Clear(); foreach (var x in list) dic[key(x)] = x; });
        }
    }

    /// <summary>The settings of one robot-to-machine link</summary>
    public class TransferLinkInfoConfig : ConfigBase
    {
        public string InfoName { get; set; } = "";
        public bool IsEnabled { get; set; }
        public string TransferRobotId { get; set; } = "";
        public List<string> TargetMcIds { get; set; } = new List<string>();
        public Dictionary<string, TransferLinkMcConfig> McConfigs { get; } = new Dictionary<string, TransferLinkMcConfig>();
        public InterMcLinkConfig InterMcLink { get; } = new InterMcLinkConfig();
        public List<string> NotificationAddressList { get; set; } = new List<string>();
        public TransferRoboRunOrderType RunOrderType { get; set; }
        public List<string> RunOrderMcIdList { get; set; } = new List<string>();
        public double PreMovementMinForStop { get; set; } = -1;
        public double StandbyTimeoutMin { get; set; } = -1;
        public double OutStopForecastMin { get; set; } = -1;
        public Range<double> MinRange => new Range<double>(0, 999);
        public Range<int> StationNoRange => new Range<int>(0, 9999);

        IniFlow<TransferLinkInfoConfig> Flow
        {
            get
            {
                var flow = new IniFlow<TransferLinkInfoConfig>(this);
                flow.Add(x => x.InfoName, "");
                flow.Add(x => x.IsEnabled, false);
                flow.Add(x => x.TransferRobotId, "");
                flow.AddList(() => TargetMcIds, v => TargetMcIds = v, nameof(TargetMcIds));
                flow.AddList(() => NotificationAddressList, v => NotificationAddressList = v, nameof(NotificationAddressList));
                flow.AddList(() => RunOrderMcIdList, v => RunOrderMcIdList = v, nameof(RunOrderMcIdList));
                flow.Add(x => x.RunOrderType, TransferRoboRunOrderType.StopOrder);
                flow.Add(x => x.PreMovementMinForStop, -1d);
                flow.Add(x => x.StandbyTimeoutMin, -1d);
                flow.Add(x => x.OutStopForecastMin, -1d);
                flow.AddDic(() => McConfigs, x => x.McId, nameof(McConfigs));
                flow.AddChildConfig(InterMcLink, nameof(InterMcLink));
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);

        /// <summary>The run order holds each target machine once, in its order, new ones last</summary>
        public override void Validate()
        {
            RunOrderMcIdList = RunOrderMcIdList.Where(TargetMcIds.Contains).Distinct().Concat(TargetMcIds.Where(x => !RunOrderMcIdList.Contains(x))).ToList();
        }

        /// <summary>The run order's machines that are linked (their machine config enabled)</summary>
        public List<string> GetValidOrderMcIds() => RunOrderMcIdList.Where(x => McConfigs.TryGetValue(x, out var mc) && mc.IsEnable).ToList();

        /// <summary>Moves the machine by offset places in the run order (kept inside the list)</summary>
        public void MoveRunOrder(string mcId, int offset)
        {
            var index = RunOrderMcIdList.IndexOf(mcId);
            if (index < 0) return;
            var to = Math.Max(0, Math.Min(RunOrderMcIdList.Count - 1, index + offset));
            RunOrderMcIdList.RemoveAt(index);
            RunOrderMcIdList.Insert(to, mcId);
        }
    }

    /// <summary>A linked machine's settings: its standby station and its process-stop link</summary>
    public class TransferLinkMcConfig : ConfigBase
    {
        public string McId { get; set; } = "";
        public bool IsEnable { get; set; }
        public int StandbyStationNo { get; set; } = -1;
        public bool ProcessStopLinkEnabled { get; set; }
        public int ProcessStopStationNo { get; set; } = -1;
        public int ProcessStopExecStyleNo { get; set; } = -1;
        public int ProcessStopExecTaskNo { get; set; } = -1;
        public Range<int> NoRange => new Range<int>(0, 9999);
        public Range<int> TaskNoRange => new Range<int>(0, 9999);

        IniFlow<TransferLinkMcConfig> Flow
        {
            get
            {
                var flow = new IniFlow<TransferLinkMcConfig>(this);
                flow.Add(x => x.McId, "");
                flow.Add(x => x.IsEnable, false);
                flow.Add(x => x.StandbyStationNo, -1);
                flow.Add(x => x.ProcessStopLinkEnabled, false);
                flow.Add(x => x.ProcessStopStationNo, -1);
                flow.Add(x => x.ProcessStopExecStyleNo, -1);
                flow.Add(x => x.ProcessStopExecTaskNo, -1);
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>The robot's state as the logger last sent it</summary>
    public class TransferRobotArmStateDetail : ConfigBase
    {
        public bool EnableTransferRobot { get; set; }
        public bool EnableArm { get; set; }
        public TransferRobotState TransferRobotState { get; } = new TransferRobotState();
        public RobotArmState RobotArmState { get; } = new RobotArmState();
        public TransferRobotScheduleInfo TargetSchedule { get; } = new TransferRobotScheduleInfo();

        IniFlow<TransferRobotArmStateDetail> Flow
        {
            get
            {
                var flow = new IniFlow<TransferRobotArmStateDetail>(this);
                flow.Add(x => x.EnableTransferRobot, false);
                flow.Add(x => x.EnableArm, false);
                flow.AddChildConfig(TransferRobotState, nameof(TransferRobotState));
                flow.AddChildConfig(RobotArmState, nameof(RobotArmState));
                flow.AddChildConfig(TargetSchedule, nameof(TargetSchedule));
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>The transfer robot's (vehicle's) state</summary>
    public class TransferRobotState : ConfigBase
    {
        public bool IsOnline { get; set; }
        public TransferRobotDetOperationType OperationType { get; set; }
        public int CurrentStationNo { get; set; }
        public string AlarmInfo { get; set; } = "";

        IniFlow<TransferRobotState> Flow
        {
            get
            {
                var flow = new IniFlow<TransferRobotState>(this);
                flow.Add(x => x.IsOnline, false);
                flow.Add(x => x.OperationType, TransferRobotDetOperationType.None);
                flow.Add(x => x.CurrentStationNo, 0);
                flow.Add(x => x.AlarmInfo, "");
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>The robot arm's state: its running program</summary>
    public class RobotArmState : ConfigBase
    {
        public bool IsOnline { get; set; }
        public string ExecPrgName { get; set; } = "";
        public bool IsPegExec { get; set; }

        IniFlow<RobotArmState> Flow
        {
            get
            {
                var flow = new IniFlow<RobotArmState>(this);
                flow.Add(x => x.IsOnline, false);
                flow.Add(x => x.ExecPrgName, "");
                flow.Add(x => x.IsPegExec, false);
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}

namespace GalleVio.SqlServerModel
{
    public static class TransferRoboRunOrderTypeMixIn
    {
        public static bool IsStopOrder(this TransferRoboRunOrderType x) => x == TransferRoboRunOrderType.StopOrder;
        public static bool IsSpecifiedOrder(this TransferRoboRunOrderType x) => x == TransferRoboRunOrderType.SpecifiedOrder;
        /// <summary>The order of a bool box that says "in stop order"</summary>
        public static string Name(this TransferRoboRunOrderType x) =>
            KeyValueAttribute.GetDictionary(x).ValueOrDefault("Name") is int no ? PipeApp.ResStr.Get("TransferRoboRunOrderType", no) : x.ToString();
        public static TransferRoboRunOrderType FromBool(this bool isStopOrder) => isStopOrder ? TransferRoboRunOrderType.StopOrder : TransferRoboRunOrderType.SpecifiedOrder;
    }

    public static class TransferRobotDetOperationTypeMixIn
    {
        public static string GetStr(this TransferRobotDetOperationType x) => x.ToString();
    }
}
