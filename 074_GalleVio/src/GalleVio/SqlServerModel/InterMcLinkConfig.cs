using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// The machine-to-machine links of a robot link: each machine's I/O signals (robot I/O, PLC, SiO) and the
    /// operations that, when a read signal of one machine triggers, write a signal of another after a wait.
    /// </summary>
    public class InterMcLinkConfig : ConfigBase
    {
        public bool Enable => OpeList.Any();
        public List<InterMcLinkOperationInfo> OpeList { get; } = new List<InterMcLinkOperationInfo>();
        public Dictionary<string, TransferRobotMcIosConfig> McIoConfigs { get; } = new Dictionary<string, TransferRobotMcIosConfig>();

        /// <summary>Every machine's signals by their ids</summary>
        public Dictionary<string, TransferRobotSignalBase> AllSignals =>
            McIoConfigs.Values.SelectMany(x => x.GetAllSignalBases(true)).ToDictionary(x => x.Key, x => x.Value);

        /// <summary>The signal ids the operations use</summary>
        public List<string> UsedSigIds => OpeList.SelectMany(x => new[] { x.ReadSigId, x.WriteSigId }).Where(x => x != "").Distinct().ToList();

        /// <summary>The machine's signals of that direction</summary>
        public Dictionary<string, TransferRobotSignalBase> GetSignals(string mcId, TransferRobotSigDirType dir) =>
            (McIoConfigs.ValueOrDefault(mcId)?.GetAllSignalBases(true) ?? new Dictionary<string, TransferRobotSignalBase>())
            .Where(x => x.Value.SigDir == dir).ToDictionary(x => x.Key, x => x.Value);

        public void DeleteOperationUsingSigIds(List<string> sigIds) =>
            OpeList.RemoveAll(x => sigIds.Contains(x.ReadSigId) || sigIds.Contains(x.WriteSigId));

        /// <summary>Keeps one I/O config for the robot and each target machine, and the operations between them</summary>
        public void ValidateMcConfigs(TransferLinkInfoConfig info)
        {
            var mcIds = new[] { info.TransferRobotId }.Concat(info.TargetMcIds).ToList();
            foreach (var id in McIoConfigs.Keys.Where(x => !mcIds.Contains(x)).ToList()) McIoConfigs.Remove(id);
            foreach (var id in mcIds.Where(x => !McIoConfigs.ContainsKey(x))) McIoConfigs.Add(id, new TransferRobotMcIosConfig { McId = id });
            OpeList.RemoveAll(x => (x.ReadMcId != "" && !mcIds.Contains(x.ReadMcId)) || (x.WriteMcId != "" && !mcIds.Contains(x.WriteMcId)));
        }

        IniFlow<InterMcLinkConfig> Flow
        {
            get
            {
                var flow = new IniFlow<InterMcLinkConfig>(this);
                flow.AddChildConfigList(() => OpeList, nameof(OpeList));
                flow.AddDic(() => McIoConfigs, x => x.McId, nameof(McIoConfigs));
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>One operation: the read signal of a machine, a wait, then the write signal of another</summary>
    public class InterMcLinkOperationInfo : ConfigBase
    {
        public string ReadMcId { get; set; } = "";
        public string ReadSigId { get; set; } = "";
        public int WaitTime { get; set; }
        public Range<int> WaitTimeRange => new Range<int>(0, 3600);
        public string WriteMcId { get; set; } = "";
        public string WriteSigId { get; set; } = "";
        public bool HasEmpty => new[] { ReadMcId, ReadSigId, WriteMcId, WriteSigId }.Any(x => x == "");

        IniFlow<InterMcLinkOperationInfo> Flow
        {
            get
            {
                var flow = new IniFlow<InterMcLinkOperationInfo>(this);
                flow.Add(x => x.ReadMcId, "");
                flow.Add(x => x.ReadSigId, "");
                flow.Add(x => x.WaitTime, 0);
                flow.Add(x => x.WriteMcId, "");
                flow.Add(x => x.WriteSigId, "");
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>A machine's I/O: its robot I/O, PLC and SiO signals</summary>
    public class TransferRobotMcIosConfig : ConfigBase
    {
        public string McId { get; set; } = "";
        public TransferRobotMcRobotIoConfig Robot { get; } = new TransferRobotMcRobotIoConfig();
        public TransferRobotMcPlcIoConfig Plc { get; } = new TransferRobotMcPlcIoConfig();
        public TransferRobotMcSioIoConfig Sio { get; } = new TransferRobotMcSioIoConfig();

        /// <summary>All its signals by id (the SiO's only while it is enabled, unless all)</summary>
        public Dictionary<string, TransferRobotSignalBase> GetAllSignalBases(bool all) =>
            Robot.GetSignals().Concat(Plc.GetSignals()).Concat(all || Sio.Enable ? Sio.GetSignals() : new Dictionary<string, TransferRobotSignalBase>())
            .ToDictionary(x => x.Key, x => x.Value);

        IniFlow<TransferRobotMcIosConfig> Flow
        {
            get
            {
                var flow = new IniFlow<TransferRobotMcIosConfig>(this);
                flow.Add(x => x.McId, "");
                flow.AddChildConfig(Robot, nameof(Robot));
                flow.AddChildConfig(Plc, nameof(Plc));
                flow.AddChildConfig(Sio, nameof(Sio));
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>One kind of a machine's I/O: its signals by id</summary>
    public abstract class TransferRobotMcIoConfigBase : ConfigBase
    {
        public abstract Dictionary<string, TransferRobotSignalBase> GetSignals();
        public abstract void AddSignal(string sigId);
        public abstract void RemoveSignal(string sigId);

        /// <summary>Each signal has a name, and no two share one</summary>
        public void CheckValidate()
        {
            var names = GetSignals().Values.Select(x => x.Name).ToList();
            if (names.Any(x => x.IsNullOrEmpty())) throw new ApplicationException("A signal has no name.");
            if (names.Distinct().Count() != names.Count) throw new ApplicationException("Two signals have the same name.");
        }
    }

    public abstract class TransferRobotMcIoConfigBase<TSignal> : TransferRobotMcIoConfigBase where TSignal : TransferRobotSignalBase, new()
    {
        public Dictionary<string, TSignal> Signals { get; } = new Dictionary<string, TSignal>();
        public override Dictionary<string, TransferRobotSignalBase> GetSignals() => Signals.ToDictionary(x => x.Key, x => (TransferRobotSignalBase)x.Value);
        public override void AddSignal(string sigId) => Signals.Add(sigId, new TSignal { SigId = sigId });
        public override void RemoveSignal(string sigId) => Signals.Remove(sigId);

        protected virtual IniFlow<TransferRobotMcIoConfigBase<TSignal>> Flow
        {
            get
            {
                var flow = new IniFlow<TransferRobotMcIoConfigBase<TSignal>>(this);
                flow.AddDic(() => Signals, x => x.SigId, nameof(Signals));
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    public class TransferRobotMcRobotIoConfig : TransferRobotMcIoConfigBase<TransferRobotSignalForRobot> { }

    public class TransferRobotMcPlcIoConfig : TransferRobotMcIoConfigBase<TransferRobotSignalForPlc> { }

    /// <summary>The SiO unit's signals, reached at its address and port</summary>
    public class TransferRobotMcSioIoConfig : TransferRobotMcIoConfigBase<TransferRobotSignalForSio>
    {
        public bool Enable { get; set; }
        public string IpAddr { get; set; } = "";
        public int Port { get; set; } = 4000;
        public Range<int> PortRange => new Range<int>(1, 65535);

        protected override IniFlow<TransferRobotMcIoConfigBase<TransferRobotSignalForSio>> Flow
        {
            get
            {
                var flow = base.Flow;
                flow.AddSetGet(v => Enable = v, () => Enable, nameof(Enable), () => false);
                flow.AddSetGet(v => IpAddr = v, () => IpAddr, nameof(IpAddr), () => "");
                flow.AddSetGet(v => Port = v, () => Port, nameof(Port), () => 4000);
                return flow;
            }
        }
    }

    /// <summary>A signal: its name, direction, the trigger it is read on or the value written, and its last test</summary>
    public class TransferRobotSignalBase : ConfigBase
    {
        public string SigId { get; set; } = "";
        public string Name { get; set; } = "";
        public TransferRobotSigDirType SigDir { get; set; }
        public TransferRobotSigTrigType ReadTrig { get; set; }
        public int WriteVal { get; set; }
        public virtual Range<int> WriteValRange => new Range<int>(0, 1);
        public string ReadVal { get; set; } = "";
        public bool TestOk { get; set; }
        public virtual TransferRobotMcIoType McIoType => TransferRobotMcIoType.Robot;

        public static string NewSignalId() => Guid.NewGuid().ToString("N");

        public void ClearTestResult() => (ReadVal, TestOk) = ("", false);

        /// <summary>Where the signal is (identity), or that and what it does (operation)</summary>
        public string GetCheckStr(bool identity) => identity ? Address : $"{Address}/{SigDir}/{ReadTrig}/{WriteVal}";

        protected virtual string Address => Name;

        public virtual void CheckValidate()
        {
            if (Name.IsNullOrEmpty()) throw new ApplicationException("A signal has no name.");
        }

        protected virtual void AddItems(IniFlow<TransferRobotSignalBase> flow) { }

        IniFlow<TransferRobotSignalBase> Flow
        {
            get
            {
                var flow = new IniFlow<TransferRobotSignalBase>(this);
                flow.Add(x => x.SigId, "");
                flow.Add(x => x.Name, "");
                flow.Add(x => x.SigDir, TransferRobotSigDirType.Read);
                flow.Add(x => x.ReadTrig, TransferRobotSigTrigType.Rising);
                flow.Add(x => x.WriteVal, 0);
                flow.Add(x => x.ReadVal, "");
                flow.Add(x => x.TestOk, false);
                AddItems(flow);
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>A robot I/O (its kind and number)</summary>
    public class RobotIoInfo : TransferRobotSignalBase
    {
        public TransferRobotIoType RobotIoType { get; set; }
        public int RobotIoNo { get; set; }
        public Range<int> RobotIoNoRange => new Range<int>(0, 9999);
        protected override string Address => $"{RobotIoType}[{RobotIoNo}]";

        protected override void AddItems(IniFlow<TransferRobotSignalBase> flow)
        {
            flow.AddSetGet(v => RobotIoType = v, () => RobotIoType, nameof(RobotIoType), () => TransferRobotIoType.Do);
            flow.AddSetGet(v => RobotIoNo = v, () => RobotIoNo, nameof(RobotIoNo), () => 0);
        }
    }

    /// <summary>A transfer robot's signal on the robot's I/O</summary>
    public class TransferRobotSignalForRobot : RobotIoInfo { }

    /// <summary>A signal on a PLC's memory: its address and bit</summary>
    public class TransferRobotSignalForPlc : TransferRobotSignalBase
    {
        public string PlcAddr { get; set; } = "";
        public int PlcBit { get; set; }
        public Range<int> PlcBitRange => new Range<int>(0, 15);
        public override TransferRobotMcIoType McIoType => TransferRobotMcIoType.Plc;
        protected override string Address => $"{PlcAddr}.{PlcBit}";

        /// <summary>A FANUC PMC address is a letter and a number (R100), another PLC's a letter pair or letter and a number (D100, DM100)</summary>
        public void CheckAddr(bool isFanuc)
        {
            var ok = isFanuc ? System.Text.RegularExpressions.Regex.IsMatch(PlcAddr, "^[GFXYRDEK][0-9]+$")
                : System.Text.RegularExpressions.Regex.IsMatch(PlcAddr, "^[A-Z]{1,2}[0-9]+$");
            if (!ok) throw new ApplicationException($"The PLC address {PlcAddr} is not valid.");
        }

        protected override void AddItems(IniFlow<TransferRobotSignalBase> flow)
        {
            flow.AddSetGet(v => PlcAddr = v, () => PlcAddr, nameof(PlcAddr), () => "");
            flow.AddSetGet(v => PlcBit = v, () => PlcBit, nameof(PlcBit), () => 0);
        }
    }

    /// <summary>A signal of the SiO unit: its kind and number</summary>
    public class TransferRobotSignalForSio : TransferRobotSignalBase
    {
        public TransferRobotSioSigType SioSigType { get; set; }
        public int SioSigNo { get; set; }
        public TransferRobotSioSigType SelectableSigType => TransferRobotSioSigType.Ether;
        public List<int> SelectableSigNos => Enumerable.Range(0, 16).ToList();
        public override TransferRobotMcIoType McIoType => TransferRobotMcIoType.Sio;
        protected override string Address => $"{SioSigType}{SioSigNo}";

        protected override void AddItems(IniFlow<TransferRobotSignalBase> flow)
        {
            flow.AddSetGet(v => SioSigType = v, () => SioSigType, nameof(SioSigType), () => TransferRobotSioSigType.Ether);
            flow.AddSetGet(v => SioSigNo = v, () => SioSigNo, nameof(SioSigNo), () => 0);
        }
    }

    public static class TransRobotSigDirTypeMixIn
    {
        static EnumInfo<TransferRobotSigDirType> Info { get; } = new EnumInfo<TransferRobotSigDirType>();
        public static List<TransferRobotSigDirType> GetAll() => Info.GetAll();
        public static string Name(this TransferRobotSigDirType x) => x.ToString();
        public static bool IsWrite(this TransferRobotSigDirType x) => x == TransferRobotSigDirType.Write;
    }

    public static class TransferRobotTrigTypeMixIn
    {
        static EnumInfo<TransferRobotSigTrigType> Info { get; } = new EnumInfo<TransferRobotSigTrigType>();
        public static List<TransferRobotSigTrigType> GetAll() => Info.GetAll();
        public static string Name(this TransferRobotSigTrigType x) => x.ToString();
    }

    public static class TransferRobotIoTypeMixIn
    {
        static EnumInfo<TransferRobotIoType> Info { get; } = new EnumInfo<TransferRobotIoType>();
        public static List<TransferRobotIoType> GetAll() => Info.GetAll();
        public static string Name(this TransferRobotIoType x) => Info[x].Name;
    }

    public static class TransRobotSioSigTypeMixIn
    {
        static EnumInfo<TransferRobotSioSigType> Info { get; } = new EnumInfo<TransferRobotSioSigType>();
        public static string Name(TransferRobotSioSigType type, int no) => Info[type].Name + no;
    }
}

namespace GalleVio.SqlServerModel
{
    public static class TransferRobotMcIoTypeMixIn
    {
        static EnumInfo<TransferRobotMcIoType> Info { get; } = new EnumInfo<TransferRobotMcIoType>();
        /// <summary>Its name; a FANUC machine's PLC is its PMC</summary>
        public static string Name(this TransferRobotMcIoType x, bool isFanuc) =>
            x == TransferRobotMcIoType.Plc && isFanuc ? "PMC" : Info[x].Name;
    }
}
