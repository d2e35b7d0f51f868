// Data contracts the server operations of MainServiceReference carry, written from their use in WebService
// and in the tool consulting plug-in (090): only the members their callers use.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.Serialization;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib.ToolConsultings
{
    public partial class ToolConsultingRecipientInfo
    {
        public List<string> MailAddresses { get; set; } = new List<string>();
    }
    public partial class ToolConsultingInfo : ToolConsultingConfigBase
    {
        public string Id { get; set; } = "";
        public ToolConsultingState State { get; set; }
        public DateTime UpdateDate { get; set; }
        public string ChatThreadId { get; set; } = "";
        public bool Requested { get; set; }
        public bool Started { get; set; }
        public bool Completed { get; set; }
        public ToolConsultingUserInfo Client { get; set; } = new ToolConsultingUserInfo();
        public ToolConsultingUserInfo Maker { get; set; } = new ToolConsultingUserInfo();
        public ToolConsultingProcessInfo Process { get; set; } = new ToolConsultingProcessInfo();
        public List<ToolConsultingItemInfo> Items { get; set; } = new List<ToolConsultingItemInfo>();
        public ToolConsultingMcInfo Mc { get; set; } = new ToolConsultingMcInfo();
    }
    public partial class ToolConsultingCurrentInfo : ToolConsultingConfigBase
    {
    }
    public partial class ToolConsultingToolInfo : ToolConsultingConfigBase
    {
        public int No { get; set; } = -1;
        public string Name { get; set; } = "";
        public int Category { get; set; } = -1;
        public int Subcategory { get; set; } = -1;
        public int CutterCount { get; set; } = 1;
        public double Dia { get; set; }
        public double Length { get; set; }
        public int ChipMaker { get; set; } = -1;
        public string ModelNo1 { get; set; } = "";
        public int Substrate { get; set; } = -1;
        public GalleVio.ProcessType ProcessType { get; set; } = GalleVio.ProcessType.None;
        public double EdgeR { get; set; }
        public GalleVio.ToolHeadType HeadType { get; set; } = GalleVio.ToolHeadType.None;
        public bool AngleHeadEnabled { get; set; }
    }
    public partial class ToolConsultingItemInfo : ToolConsultingConfigBase
    {
    }
    public partial class ToolConsultingProposalInfo : ToolConsultingConfigBase
    {
    }
    public partial class ToolConsultingToolElementCostInfo : ToolConsultingConfigBase
    {
    }
    public partial class ToolConsultingBasicCostInfo : ToolConsultingConfigBase
    {
    }
    public partial class ToolConsultingTrialInfo : ToolConsultingConfigBase
    {
    }
    public partial class ToolConsultingProposalHistory : ToolConsultingConfigBase
    {
    }
    public partial class ToolConsultingCurrentCostInfo : ToolConsultingConfigBase
    {
    }
    public partial class ToolConsultingOtherCostInfo : ToolConsultingConfigBase
    {
    }
    public partial class ToolConsultingFileInfo : ToolConsultingConfigBase
    {
        public string Id { get; set; } = "";
        public string Name { get; set; } = "";
    }
    public partial class ToolConsultingProcessConfigInfo : ToolConsultingConfigBase
    {
    }
    public partial class ToolConsultingCurrentHistory : ToolConsultingConfigBase
    {
    }
    public partial class ToolConsultingByStatusCostInfo : ToolConsultingConfigBase
    {
    }
    public partial class ToolConsultingToolCostInfo : ToolConsultingConfigBase
    {
    }
    public partial class ToolConsultingCostCalcResult : ToolConsultingConfigBase
    {
    }
    public partial class ToolConsultingMcInfo : ToolConsultingConfigBase, GalleVio.IMachineFullName
    {
        public string McId { get; set; } = "";
        public string Country { get; set; } = "";
        public string Company { get; set; } = "";
        public string Factory { get; set; } = "";
        public string Building { get; set; } = "";
        public string LineName { get; set; } = "";
        public string Name { get; set; } = "";
        public bool ToolLifeMacroLinkEnable { get; set; }
        public string ShankType { get; set; } = "";
        public EvlaTix.KMLib.AxisTorqueChara TorqueChara { get; set; } = new EvlaTix.KMLib.AxisTorqueChara();
    }
    public partial class ToolConsultingProcessInfo : ToolConsultingConfigBase
    {
        public DateTime StartDate { get; set; }
        public string MainPrgNo { get; set; } = "";
        public string WorkPartsNo { get; set; } = "";
        public string WorkPartsName { get; set; } = "";
        public string ProcessName { get; set; } = "";
        public string Material { get; set; } = "";
        public List<int> ToolNos { get; set; } = new List<int>();
        public override bool Valid => StartDate != default(DateTime);
    }
    public partial class ToolConsultingUserInfo : ToolConsultingConfigBase
    {
        public string LoginId { get; set; } = "";
        public string UserName { get; set; } = "";
        public string MailAddress { get; set; } = "";
        public string Company { get; set; } = "";
    }

    /// <summary>
    /// The consulting records' settings base: read and written as one XML value (their contract form), so that
    /// CopyFrom, Clear, Clone and Equals of ConfigBase take every member; RefreshOrgBytes/IsEdited compare with the last snapshot.
    /// </summary>
    public abstract class ToolConsultingConfigBase : ConfigBase
    {
        byte[] OrgBytes;

        public void RefreshOrgBytes() => OrgBytes = ToConfigBytes();

        public bool IsEdited() => OrgBytes == null || !OrgBytes.SequenceEqual(ToConfigBytes());

        protected override bool ReadInner(IniBase ini)
        {
            var xml = ini.GetValue("Xml", "");
            var src = xml == "" ? Activator.CreateInstance(GetType())
                : new DataContractSerializer(GetType()).ReadObject(new MemoryStream(Convert.FromBase64String(xml)));
            foreach (var p in GetType().GetProperties(BindingFlags.Public | BindingFlags.Instance).Where(x => x.CanRead && x.CanWrite && x.GetIndexParameters().Length == 0))
                p.SetValue(this, p.GetValue(src));
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            var stream = new MemoryStream();
            new DataContractSerializer(GetType()).WriteObject(stream, this);
            ini.SetValue("Xml", Convert.ToBase64String(stream.ToArray()));
            return true;
        }
    }
}
