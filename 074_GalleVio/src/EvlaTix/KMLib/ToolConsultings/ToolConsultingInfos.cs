// The tool consulting's records (090 ToolConsultingPlugin), which the server operations carry (KMC's IWebService):
// written from their callers in the plug-in, with only the members those use.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.Serialization;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib.ToolConsultings
{
    public partial class ToolConsultingInfo : ToolConsultingConfigBase
    {
        /// <summary>A request takes each item's current state as the base of the maker's proposal</summary>
        public void CopyProposalBaseInfoFromCurrent()
        {
            foreach (var item in Items)
            {
                item.Proposal.Tool.CopyFrom(item.Current.Tool);
                item.Proposal.ProcessConfig.CopyFrom(item.Current.ProcessConfig);
                item.Proposal.Cost.ByStatus.CopyFrom(item.Current.Cost.ByStatus);
            }
        }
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
        public ToolConsultingToolInfo Tool { get; set; } = new ToolConsultingToolInfo();
        public ToolConsultingProcessConfigInfo ProcessConfig { get; set; } = new ToolConsultingProcessConfigInfo();
        public ToolConsultingCurrentCostInfo Cost { get; set; } = new ToolConsultingCurrentCostInfo();
        public List<ToolConsultingFileInfo> Files { get; set; } = new List<ToolConsultingFileInfo>();
        public System.Drawing.Bitmap PathImage { get; set; }
        public string Theme { get; set; } = "";
        public string TargetValue { get; set; } = "";
        public bool ValidTheme => Theme.Trim() != "";
        public bool ValidTargetValue => Cost.Enable || TargetValue.Trim() != "";
        public bool ValidTargetCost => !Cost.Enable || Cost.Basic.TargetTotalCost > 0;
        public void ValidateTheme()
        {
            if (!ValidTheme || !ValidTargetValue || !ValidTargetCost) throw new InvalidOperationException("Enter the theme and its target.");
        }
    }
    public partial class ToolConsultingToolInfo : ToolConsultingConfigBase
    {
        public static Range<int> CutterCountRange { get; } = new Range<int>(1, 999999999);
        public static Range<double> DiaRange { get; } = new Range<double>(0.0, 1e9);
        public static Range<double> LengthRange { get; } = new Range<double>(0.0, 1e9);
        public static Range<int> NoRange { get; } = new Range<int>(0, 999999999);
        public bool IsDiffNo(ToolConsultingCurrentInfo current) => !Equals(No, current.Tool.No);
        public bool NameEditable => true;
        public bool IsDiffName(ToolConsultingCurrentInfo current) => !Equals(Name, current.Tool.Name);
        public bool CategoryEditable => true;
        public bool IsDiffCategory(ToolConsultingCurrentInfo current) => !Equals(Category, current.Tool.Category);
        public bool SubcategoryEditable => true;
        public bool IsDiffSubcategory(ToolConsultingCurrentInfo current) => !Equals(Subcategory, current.Tool.Subcategory);
        public bool CutterCountEditable => true;
        public bool IsDiffCutterCount(ToolConsultingCurrentInfo current) => !Equals(CutterCount, current.Tool.CutterCount);
        public bool DiaEditable => true;
        public bool IsDiffDia(ToolConsultingCurrentInfo current) => !Equals(Dia, current.Tool.Dia);
        public bool LengthEditable => true;
        public bool IsDiffLength(ToolConsultingCurrentInfo current) => !Equals(Length, current.Tool.Length);
        public bool ChipMakerEditable => true;
        public bool IsDiffChipMaker(ToolConsultingCurrentInfo current) => !Equals(ChipMaker, current.Tool.ChipMaker);
        public bool ModelNo1Editable => true;
        public bool IsDiffModelNo1(ToolConsultingCurrentInfo current) => !Equals(ModelNo1, current.Tool.ModelNo1);
        public bool SubstrateEditable => true;
        public bool IsDiffSubstrate(ToolConsultingCurrentInfo current) => !Equals(Substrate, current.Tool.Substrate);
        public bool ProcessTypeEditable => true;
        public bool IsDiffProcessType(ToolConsultingCurrentInfo current) => !Equals(ProcessType, current.Tool.ProcessType);
        public bool EdgeREditable => true;
        public bool IsDiffEdgeR(ToolConsultingCurrentInfo current) => !Equals(EdgeR, current.Tool.EdgeR);
        public bool HeadTypeEditable => true;
        public bool IsDiffHeadType(ToolConsultingCurrentInfo current) => !Equals(HeadType, current.Tool.HeadType);
        public bool AngleHeadEnabledEditable => true;
        public bool IsDiffAngleHeadEnabled(ToolConsultingCurrentInfo current) => !Equals(AngleHeadEnabled, current.Tool.AngleHeadEnabled);
        public bool ValidNo => No >= 0;
        public bool ValidName => Name != "";
        public bool ValidCategory => Category >= 0;
        public bool ValidSubcategory => Subcategory >= 0;
        public bool ValidCutterCount => CutterCount > 0;
        public bool ValidDia => Dia > 0;
        public bool ValidLength => Length > 0;
        public bool ValidChipMaker => ChipMaker >= 0;
        public bool ValidModelNo1 => ModelNo1 != "";
        public bool ValidSubstrate => Substrate >= 0;
        public bool ValidProcessType => ProcessType != GalleVio.ProcessType.None;
        public bool ValidEdgeR => EdgeR > 0;
        public bool ValidHeadType => HeadType != GalleVio.ToolHeadType.None;
        /// <summary>Every value set; the edge R only where the category needs one</summary>
        public void ValidateAll(GalleVio.SqlServerModel.ToolCategory category)
        {
            var valid = ValidNo && ValidName && ValidCategory && ValidCutterCount && ValidDia && ValidLength
                && (ValidEdgeR || category == null || !category.IsRequireEdgeR);
            if (!valid) throw new InvalidOperationException("Enter the tool's values.");
        }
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
        public ToolConsultingCurrentInfo Current { get; set; } = new ToolConsultingCurrentInfo();
        public ToolConsultingProposalInfo Proposal { get; set; } = new ToolConsultingProposalInfo();
        public ToolConsultingTrialInfo Trial { get; set; } = new ToolConsultingTrialInfo();
        public List<ToolConsultingProposalHistory> Histories { get; set; } = new List<ToolConsultingProposalHistory>();
        public List<ToolConsultingCurrentHistory> CurrentHistories { get; set; } = new List<ToolConsultingCurrentHistory>();
    }
    public partial class ToolConsultingProposalInfo : ToolConsultingConfigBase
    {
        public bool Completed { get; set; }
        public ToolConsultingToolInfo Tool { get; set; } = new ToolConsultingToolInfo();
        public ToolConsultingProcessConfigInfo ProcessConfig { get; set; } = new ToolConsultingProcessConfigInfo();
        public ToolConsultingProposalCostInfo Cost { get; set; } = new ToolConsultingProposalCostInfo();
        public List<ToolConsultingFileInfo> Files { get; set; } = new List<ToolConsultingFileInfo>();
        public string Summary { get; set; } = "";
        public string ReductionTime { get; set; } = "";
        public string UpdateUser { get; set; } = "";
        public DateTime UpdateDate { get; set; }
        public string UpdateInfoText => UpdateDate == default(DateTime) ? "" : $"{UpdateDate:yyyy/MM/dd HH:mm} {UpdateUser}";
        public bool ValidSummary => Summary.Trim() != "";
        public bool ValidReductionTime { get; private set; } = true;
        public void ValidateSummary()
        {
            if (!ValidSummary) throw new InvalidOperationException("Enter the proposal.");
        }
        /// <summary>Without cost detail the reduction time is what improves: it can't exceed the current machining time</summary>
        public void ValidateReductionTime(ToolConsultingCurrentInfo current)
        {
            ValidReductionTime = current.Cost.Enable || (double.TryParse(ReductionTime, out var time) && time >= 0 && (current.ProcessConfig.TimeValue <= 0 || time <= current.ProcessConfig.TimeValue));
            if (!ValidReductionTime) throw new InvalidOperationException("The reduction time is out of range.");
        }
    }
    public partial class ToolConsultingToolElementCostInfo : ToolConsultingConfigBase
    {
        public static Range<double> InsertTimeRange { get; } = new Range<double>(0.0, 1e9);
        public static Range<double> NewToolsLifeSpanRange { get; } = new Range<double>(0.0, 1e9);
        public static Range<double> NewToolsUnitPriceRange { get; } = new Range<double>(0.0, 1e9);
        public static Range<int> NumberOfCanBeRegrindingRange { get; } = new Range<int>(0, 999999999);
        public static Range<int> NumberOfCornersRange { get; } = new Range<int>(1, 999999999);
        public static Range<double> RecoatingUnitPriceRange { get; } = new Range<double>(0.0, 1e9);
        public static Range<double> RegrindingLifeSpanRange { get; } = new Range<double>(0.0, 1e9);
        public static Range<double> RegrindingUnitPriceRange { get; } = new Range<double>(0.0, 1e9);
        public static Range<double> SaleOrDisposeCostRange { get; } = new Range<double>(0.0, 1e9);
        public int No { get; set; } = 1;
        public ToolConsultingToolElementType ElemType { get; set; } = ToolConsultingToolElementType.Cutter;
        public bool IsFirst => No == 1;
        public string Maker { get; set; } = "";
        public string Model { get; set; } = "";
        public double NewToolsUnitPrice { get; set; }
        public int NumberOfCorners { get; set; } = 1;
        public double NewToolsLifeSpan { get; set; }
        public double InsertTime { get; set; }
        public bool RegrindingEnable { get; set; }
        public bool RegrindingInhouse { get; set; }
        public int NumberOfCanBeRegrinding { get; set; }
        public double RegrindingUnitPrice { get; set; }
        public double RegrindingLifeSpan { get; set; }
        public bool RecoatingEnable { get; set; }
        public bool RecoatingInhouse { get; set; }
        public double RecoatingUnitPrice { get; set; }
        public bool SaleOrDisposeCostEnable { get; set; }
        public double SaleOrDisposeCost { get; set; }

        /// <summary>
        /// The element over its whole life: a new one and its regrindings (each recoated where that is set), plus
        /// its sale or disposal cost; each corner machines the new life span and each regrinding's.
        /// </summary>
        public ToolConsultingToolElementCalcResult ToCalc(ToolConsultingBasicCostInfo basic)
        {
            var regrinds = RegrindingEnable ? Math.Max(0, NumberOfCanBeRegrinding) : 0;
            var subtotal = NewToolsUnitPrice + regrinds * (RegrindingUnitPrice + (RecoatingEnable ? RecoatingUnitPrice : 0))
                + (SaleOrDisposeCostEnable ? SaleOrDisposeCost : 0);
            var count = Math.Max(1, NumberOfCorners) * (NewToolsLifeSpan + regrinds * RegrindingLifeSpan);
            return new ToolConsultingToolElementCalcResult
            {
                ToolCostSubtotal = subtotal,
                NumberOfTotalCanMachineProcess = count,
                ToolCostPerWorkpice = count > 0 ? subtotal / count : 0,
            };
        }
    }
    public partial class ToolConsultingBasicCostInfo : ToolConsultingConfigBase
    {
        public static Range<double> Co2EmissionStandardRange { get; } = new Range<double>(0.0, 1e9);
        public static Range<double> Co2UnitPriceRange { get; } = new Range<double>(0.0, 1e9);
        public static Range<double> HumanWorkUnitPriceRange { get; } = new Range<double>(0.0, 1e9);
        public static Range<double> MachineUnitPriceRange { get; } = new Range<double>(0.0, 1e9);
        public static Range<int> NumberOfAnnualProcessingRange { get; } = new Range<int>(0, 999999999);
        public static Range<double> PowerUnitPriceRange { get; } = new Range<double>(0.0, 1e9);
        public static Range<double> TargetTotalCostRange { get; } = new Range<double>(0.0, 1e9);
        public int NumberOfAnnualProcessing { get; set; }
        public double TargetTotalCost { get; set; }
        public bool MachineCostEnable { get; set; }
        public double MachineUnitPrice { get; set; }
        public bool HumanCostEnable { get; set; }
        public double HumanWorkUnitPrice { get; set; }
        public bool PowerCostEnable { get; set; }
        public double PowerUnitPrice { get; set; }
        public bool Co2CostEnable { get; set; }
        public double Co2EmissionStandard { get; set; }
        public double Co2UnitPrice { get; set; }
    }
    public partial class ToolConsultingTrialInfo : ToolConsultingConfigBase
    {
        public ToolConsultingTrialState State { get; set; }
        public string Comment { get; set; } = "";
        public ToolConsultingProposalCostInfo Cost { get; set; } = new ToolConsultingProposalCostInfo();
        public List<ToolConsultingFileInfo> Files { get; set; } = new List<ToolConsultingFileInfo>();
        public string UpdateUser { get; set; } = "";
        public DateTime UpdateDate { get; set; }
        public string UpdateInfoText => UpdateDate == default(DateTime) ? "" : $"{UpdateDate:yyyy/MM/dd HH:mm} {UpdateUser}";
    }
    public partial class ToolConsultingProposalHistory : ToolConsultingConfigBase
    {
        public ToolConsultingProposalInfo Proposal { get; set; } = new ToolConsultingProposalInfo();
        public ToolConsultingTrialInfo Trial { get; set; } = new ToolConsultingTrialInfo();
        public DateTime UpdateDate { get; set; }
        public string UpdateDateStr => UpdateDate.ToString("yyyy/MM/dd HH:mm");
    }
    public partial class ToolConsultingCurrentCostInfo : ToolConsultingConfigBase
    {
        public bool Enable { get; set; }
        public bool ShowPriceToMaker { get; set; }
        public ToolConsultingBasicCostInfo Basic { get; set; } = new ToolConsultingBasicCostInfo();
        public ToolConsultingByStatusCostInfo ByStatus { get; set; } = new ToolConsultingByStatusCostInfo();
        public ToolConsultingCostCalcResult ToCalc() => ByStatus.ToCalc(Basic);
    }
    public partial class ToolConsultingOtherCostInfo : ToolConsultingConfigBase
    {
        public static Range<double> HumanWorkTimeRange { get; } = new Range<double>(0.0, 1e9);
        public static Range<double> MachineProcessTimeRange { get; } = new Range<double>(0.0, 1e9);
        public static Range<double> PowerConsumptionRange { get; } = new Range<double>(0.0, 1e9);
        public double MachineProcessTime { get; set; }
        public double HumanWorkTime { get; set; }
        public double PowerConsumption { get; set; }
    }
    public partial class ToolConsultingFileInfo : ToolConsultingConfigBase
    {
        public string Id { get; set; } = "";
        public string Name { get; set; } = "";
    }
    public partial class ToolConsultingProcessConfigInfo : ToolConsultingConfigBase
    {
        public string ModalF { get; set; } = "";
        public string ModalS { get; set; } = "";
        public string ModalSMPerMin { get; set; } = "";
        public string CutterFeedRate { get; set; } = "";
        public string Time { get; set; } = "";
        public double TimeValue { get; set; }
        public double PowerValue { get; set; }
        public bool IsDiffModalF(ToolConsultingCurrentInfo current) => ModalF != current.ProcessConfig.ModalF;
        public bool IsDiffModalS(ToolConsultingCurrentInfo current) => ModalS != current.ProcessConfig.ModalS;
        public bool IsDiffModalSMPerMin(ToolConsultingCurrentInfo current) => ModalSMPerMin != current.ProcessConfig.ModalSMPerMin;
        public bool IsDiffCutterFeedRate(ToolConsultingCurrentInfo current) => CutterFeedRate != current.ProcessConfig.CutterFeedRate;
        public bool IsDiffTime(ToolConsultingCurrentInfo current) => Time != current.ProcessConfig.Time;
    }
    public partial class ToolConsultingCurrentHistory : ToolConsultingConfigBase
    {
        public ToolConsultingCurrentInfo Current { get; set; } = new ToolConsultingCurrentInfo();
        public DateTime UpdateDate { get; set; }
        public string UpdateDateStr => UpdateDate.ToString("yyyy/MM/dd HH:mm");
    }
    public partial class ToolConsultingByStatusCostInfo : ToolConsultingConfigBase
    {
        public ToolConsultingToolCostInfo Tool { get; set; } = new ToolConsultingToolCostInfo();
        public ToolConsultingOtherCostInfo Other { get; set; } = new ToolConsultingOtherCostInfo();
        /// <summary>A workpiece's cost by the basic prices: tools, machine and man hours (per hour), power and its CO2</summary>
        public ToolConsultingCostCalcResult ToCalc(ToolConsultingBasicCostInfo basic)
        {
            var r = new ToolConsultingCostCalcResult { Basic = basic };
            r.TotalToolCostPerWorkpice = Tool.Elems.Sum(x => x.ToCalc(basic).ToolCostPerWorkpice);
            r.MachineCost = basic.MachineCostEnable ? basic.MachineUnitPrice * Other.MachineProcessTime / 60 : 0;
            r.HumanWorkCost = basic.HumanCostEnable ? basic.HumanWorkUnitPrice * Other.HumanWorkTime / 60 : 0;
            r.PowerCost = basic.PowerCostEnable ? basic.PowerUnitPrice * Other.PowerConsumption : 0;
            r.Co2Emissions = basic.Co2CostEnable ? basic.Co2EmissionStandard * Other.PowerConsumption : 0;
            r.Co2EmissionsCost = r.Co2Emissions * basic.Co2UnitPrice;
            r.TotalCost = r.TotalToolCostPerWorkpice + r.MachineCost + r.HumanWorkCost + r.PowerCost + r.Co2EmissionsCost;
            r.RatioToTarget = basic.TargetTotalCost > 0 ? r.TotalCost / basic.TargetTotalCost * 100 : 0;
            r.AnnualImproveAmount = basic.TargetTotalCost > 0 ? (r.TotalCost - basic.TargetTotalCost) * basic.NumberOfAnnualProcessing : 0;
            return r;
        }
    }
    public partial class ToolConsultingToolCostInfo : ToolConsultingConfigBase
    {
        public List<ToolConsultingToolElementCostInfo> Elems { get; set; } = new List<ToolConsultingToolElementCostInfo> { new ToolConsultingToolElementCostInfo() };
        public void AddToolItem() => Elems.Add(new ToolConsultingToolElementCostInfo { No = Elems.Count + 1, ElemType = ToolConsultingToolElementType.Other });
        /// <summary>The first element (the cutter) stays; the others are numbered anew</summary>
        public void RemoveToolItem(ToolConsultingToolElementCostInfo elem)
        {
            if (elem.IsFirst || !Elems.Remove(elem)) return;
            for (var i = 0; i < Elems.Count; i++) Elems[i].No = i + 1;
        }
    }
    /// <summary>A tool element's cost over its life</summary>
    public class ToolConsultingToolElementCalcResult
    {
        public double ToolCostSubtotal { get; set; }
        public double NumberOfTotalCanMachineProcess { get; set; }
        public double ToolCostPerWorkpice { get; set; }
    }
    /// <summary>A proposal's or a trial's cost: its own tools and times, on the basic prices of the current state</summary>
    public partial class ToolConsultingProposalCostInfo : ToolConsultingConfigBase
    {
        public ToolConsultingByStatusCostInfo ByStatus { get; set; } = new ToolConsultingByStatusCostInfo();
        public ToolConsultingCostCalcResult ToCalc(ToolConsultingBasicCostInfo basic) => ByStatus.ToCalc(basic);
    }
    public partial class ToolConsultingCostCalcResult : ToolConsultingConfigBase
    {
        public ToolConsultingBasicCostInfo Basic { get; set; } = new ToolConsultingBasicCostInfo();
        public double TotalToolCostPerWorkpice { get; set; }
        public double MachineCost { get; set; }
        public double HumanWorkCost { get; set; }
        public double PowerCost { get; set; }
        public double Co2Emissions { get; set; }
        public double Co2EmissionsCost { get; set; }
        public double TotalCost { get; set; }
        /// <summary>The total cost against the target, in percent</summary>
        public double RatioToTarget { get; set; }
        /// <summary>What a year's workpieces cost more than the target (less where negative)</summary>
        public double AnnualImproveAmount { get; set; }
        public override bool Valid => Basic.NumberOfAnnualProcessing > 0 && Basic.TargetTotalCost > 0;
        public System.Drawing.Color RatioToTargetColor => RatioToTarget <= 100 ? System.Drawing.Color.SeaGreen : System.Drawing.Color.IndianRed;
        public string RatioToTargetStr => Valid ? $"{RatioToTarget:0}%" : "";
        public string TargetTotalCostStr => $"{Basic.TargetTotalCost:#,0}";
        public string NumberOfAnnualProcessingStr => $"{Basic.NumberOfAnnualProcessing:#,0}";
        public string AnnualImprovementAmountStr => $"{AnnualImproveAmount:#,0}";
    }
    public partial class ToolConsultingMcInfo : ToolConsultingConfigBase, GalleVio.IMachineFullName
    {
        public bool ShankTypeEditable => true;
        public bool TorqueCharaEditable => true;
        public bool ValidMcId => McId != "";
        public bool ValidShankType => ShankType != "";
        public void ValidateAll()
        {
            if (!ValidMcId) throw new InvalidOperationException("Select the machine.");
            if (!ValidShankType) throw new InvalidOperationException("Select the shank type.");
        }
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
        public bool MainPrgNoEditable => Valid;
        public bool WorkPartsNoEditable => Valid;
        public bool WorkPartsNameEditable => Valid;
        public bool ProcessNameEditable => Valid;
        public bool MaterialEditable => Valid;
        public bool ValidStartDate => Valid;
        public bool ValidMainPrgNo => MainPrgNo != "";
        public bool ValidWorkPartsNo => true;
        public bool ValidWorkPartsName => true;
        public bool ValidProcessName => true;
        public bool ValidMaterial => Material != "";
        public void ValidateAll()
        {
            if (!ValidStartDate) throw new InvalidOperationException("Select the process.");
            if (!ValidMainPrgNo) throw new InvalidOperationException("Enter the main program.");
            if (!ValidMaterial) throw new InvalidOperationException("Enter the work material.");
        }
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
        public bool Approved { get; set; }
        public bool ValidLoginId => LoginId != "";
        public void ValidateLoginId()
        {
            if (!ValidLoginId) throw new InvalidOperationException("Select the tool maker.");
        }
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
