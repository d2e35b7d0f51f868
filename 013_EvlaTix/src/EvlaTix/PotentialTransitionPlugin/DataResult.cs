/*
 * Builds monthly potential-value series for a potential transition graph from cycle-time history.
 * The DataResult constructor copies the config, fetches history for the given machines over the
 * configured span, lists one first-of-month date per month, then groups each record with a
 * non-zero potential under a DataGrpKey whose fields below the chosen grouping level have been
 * blanked. Each group becomes a PotentialResultItem holding per-month sum and median ValueItems
 * aligned to those dates, with the last filled month carried over gaps. GetGraphDataList turns the
 * items into GraphData series: one per item, or in drill-down mode one per potential type per
 * item. PotentialValueTypeMixin maps each potential type to its history fields and display name.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMVL;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.ServiceArgses;

namespace EvlaTix.PotentialTransitionPlugin
{
    /// <summary>
    /// Used as the dictionary key in DataResult.CreateItems; struct equality compares every
    /// property, so once ValidateGrpType blanks fields, records that agree on the remaining fields
    /// fall into the same group.
    /// </summary>
    public struct DataGrpKey : GalleVio.AutomaticProductionLoads.IProcessInfo
    {
        public string Country { get; set; }
        public string Company { get; set; }
        public string Factory { get; set; }
        public string Building { get; set; }
        public string LineName { get; set; }
        public string Name { get; set; }
        public string PartsNum { get; set; }
        public string ProcessName { get; set; }
        public string MainProgramName { get; set; }
        public PotentialValueType PotentialType { get; set; }


        /// <summary>
        /// Blanks the fields that must not split groups for grpType. Machine-hierarchy groupings
        /// clear the process fields and potential type, then clear hierarchy fields below the
        /// level. Other groupings clear the whole hierarchy and keep or drop process fields
        /// depending on grpType and doDrillDown.
        /// </summary>
        public void ValidateGrpType(TransitionGroupType grpType, bool doDrillDown)
        {
            if (grpType.IsMcInfoType())
            {
                PotentialType = PotentialValueType.None;
                ProcessName = "";
                MainProgramName = "";
                PartsNum = "";

                // Each early return stops the cascade at its level: Equipment keeps Country
                // through Name, while Factory clears Name, LineName and Building. A
                // machine-hierarchy type matched by none of these checks also clears Factory,
                // leaving only Country and Company.
                if (grpType == TransitionGroupType.Equipment) { return; }
                Name = "";
                if (grpType == TransitionGroupType.Line) { return; }
                LineName = "";
                if (grpType == TransitionGroupType.Building) { return; }
                Building = "";
                if (grpType == TransitionGroupType.Factory) { return; }
                Factory = "";
                return;
            }

            Name = "";
            LineName = "";
            Building = "";
            Factory = "";
            Company = "";
            Country = "";

            // For Process grouping the program name is dropped only when both ProcessName and
            // PartsNum are set; if either is empty, all three process fields are kept.
            if (grpType == TransitionGroupType.Process)
            {
                PotentialType = PotentialValueType.None;
                if (!ProcessName.IsNullOrEmpty() && !PartsNum.IsNullOrEmpty()) {
                    MainProgramName = "";
                    return;
                }
            }
            else if (!doDrillDown)
            {
                ProcessName = "";
                MainProgramName = "";
                PartsNum = "";
            }
        }

        /// <summary>
        /// Returns the field that ValidateGrpType keeps as the most specific one for that level; a
        /// group type not listed, such as DrillDownPotential, throws, so callers only use it for
        /// the other types.
        /// </summary>
        public string GetGraphName(TransitionGroupType type)
        {
            switch (type)
            {
                case TransitionGroupType.Factory:
                    return Factory;
                case TransitionGroupType.Building:
                    return Building;
                case TransitionGroupType.Line:
                    return LineName;
                case TransitionGroupType.Equipment:
                    return Name;
                case TransitionGroupType.Company:
                    return Company;
                case TransitionGroupType.Process:
                    return GetProcessName();
                default:
                    throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        /// <summary>
        /// The display string from PipeProcessInfoKey is also what EqualsProcessData compares, so
        /// two keys match when their process, part number and program combine to the same text.
        /// </summary>
        public string GetProcessName()
        {
            PipeProcessInfoKey key = new PipeProcessInfoKey()
            {
                ProcessName = ProcessName,
                PartsNum = PartsNum,
                PrgName = MainProgramName
            };
            return key.ProcessDisplayStr;
        }

        /// <summary>
        /// Copies the hierarchy from the machine and the process fields from the record, then
        /// blanks them for the grouping. PotentialType is not set here.
        /// </summary>
        public static DataGrpKey CreateKey(MachineInfo mcInfo, CycleTimeAnalysisHistoryData data, TransitionGroupType groupType, bool isDrillDown)
        {

            var key = new DataGrpKey()
            {
                Country = mcInfo.Country,
                Company = mcInfo.Company,
                Factory = mcInfo.Factory,
                Building = mcInfo.Building,
                LineName = mcInfo.LineName,
                Name = mcInfo.Name,
                PartsNum = data.PartsNum,
                ProcessName = data.ProcessName,
                MainProgramName = data.MainProgramName
            };

            key.ValidateGrpType(groupType, isDrillDown);
            return key;
        }

        /// <summary>
        /// True when any of the three process fields is non-empty; CreateItems uses this on the
        /// configured drill-down key to decide whether to filter records by process.
        /// </summary>
        public bool HasProcessData()
        {
            return !ProcessName.IsNullOrEmpty() ||
                  !PartsNum.IsNullOrEmpty() ||
                  !MainProgramName.IsNullOrEmpty();

        }
    }


    static class PotentialValueTypeMixin
    {
        /// <summary>
        /// None is removed because GetValue throws for it; PotentialIsZero relies on this list.
        /// </summary>
        public static List<PotentialValueType> GetAllWithoutNone()
        {
            var items = EnumMixIn.GetAll<PotentialValueType>();
            items.Remove(PotentialValueType.None);
            return items;
        }

        /// <summary>
        /// Welder robots contribute three types and machines passing IsMc three more, welder types
        /// first. A mix of both gives all six; neither gives an empty list and no drill-down
        /// series.
        /// </summary>
        public static List<PotentialValueType> GetValidTypes(List<MachineInfo> mcInfos)
        {
            bool isWelder = mcInfos.Any(x => x.MajorType.IsWelderRobot());
            bool isMc = mcInfos.Any(x => x.MajorType.IsMc());
            var types = new List<PotentialValueType>();
            if (isWelder)
            {
                types.AddRange(new List<PotentialValueType>()
                {
                    PotentialValueType.AirCutPotential,
                    PotentialValueType.Positioner,
                    PotentialValueType.Search40
                });
            }

            if (isMc)
            {
                types.AddRange(new List<PotentialValueType>()
                {
                    PotentialValueType.ToolPotential,
                    PotentialValueType.LoadEqualize,
                    PotentialValueType.TapFastExtraction,
                });
            }

            return types;
        }

        /// <summary>
        /// Chooses the sum or the median field of the record according to valueType.IsSum(). For
        /// TapFastExtraction, a sum nearly equal to -99999 yields 0 for either value type; None and
        /// unknown types throw.
        /// </summary>
        public static double GetValue(this PotentialValueType type, CycleTimeAnalysisHistoryData data, GraphValueType valueType)
        {
            switch (type)
            {
                case PotentialValueType.ToolPotential:
                    return valueType.IsSum() ? data.ToolPotentialSum : data.ToolPotentialMedian;
                case PotentialValueType.LoadEqualize:
                    if (data.LoadEqualizeCount > 0) { return 0; }
                    return valueType.IsSum() ? data.LoadEqualizePotentialSum : data.LoadEqualizePotentialMedian;
                case PotentialValueType.TapFastExtraction:
                    if (data.TapFastExtractionValueSum.NearlyEquals(-99999)) { return 0; }
                    return valueType.IsSum() ? data.TapFastExtractionValueSum : data.TapFastExtractionValueMedian;
                case PotentialValueType.AirCutPotential:
                    return valueType.IsSum() ? data.AirCutPotentialSum : data.AirCutPotentialMedian;
                case PotentialValueType.Positioner:
                    return valueType.IsSum() ? data.PotentialPositionerParallelSum : data.PotentialPositionerParallelMid;
                case PotentialValueType.Search40:
                    return valueType.IsSum() ? data.PotentialSearch40Sum : data.PotentialSearch40Mid;
                default:
                    throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        /// <summary>
        /// Display names come from resource entries 1 to 6 of the "DataGrpKey" section; None
        /// throws.
        /// </summary>
        public static string Name(this PotentialValueType type)
        {
            switch (type)
            {
                case PotentialValueType.ToolPotential: return ResStr(1);
                case PotentialValueType.LoadEqualize: return ResStr(2);
                case PotentialValueType.TapFastExtraction: return ResStr(3);
                case PotentialValueType.AirCutPotential: return ResStr(4);
                case PotentialValueType.Positioner: return ResStr(5);
                case PotentialValueType.Search40: return ResStr(6);
                default: throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("DataGrpKey", no);
        }

    }

    /// <summary>
    /// The parameterised constructor must run its steps in order: SearchData needs McInfos and
    /// Config, and CreateDates must precede CreateItems because each PotentialResultItem aligns its
    /// values to Dates. The parameterless constructor leaves everything empty, so IsValid is false.
    /// </summary>
    class DataResult
    {
        public PotentialTransitionConfig Config { get; } = new PotentialTransitionConfig();
        List<MachineInfo> McInfos { get; } = new List<MachineInfo>();
        List<CycleTimeAnalysisHistoryData> CycleTimeAnalysisList { get; } = new List<CycleTimeAnalysisHistoryData>();

        public List<DateTime> Dates { get; } = new List<DateTime>();
        public Dictionary<DataGrpKey, PotentialResultItem> Items { get; private set; } = new Dictionary<DataGrpKey, PotentialResultItem>();

        public DataResult()
        {
        }

        public DataResult(PotentialTransitionConfig config, List<MachineInfo> mcInfos) : this()
        {
            Config.CopyFrom(config);
            // The config is copied with CopyFrom, while the caller's machine list is stored by
            // reference.
            McInfos = mcInfos;

            SearchData();
            CreateDates();
            CreateItems();
        }


        /// <summary>
        /// Valid whenever the span contains at least one month, even if no records produced items.
        /// </summary>
        public bool IsValid => Dates.IsNullOrEmpty().Not();

        public List<String> DateTexts => Dates.ToList(x => x.ToString(DateFormatStr));

        public string DateFormatStr => "yyyy/MM";

        /// <summary>
        /// seqConfig chooses the value type, grouping mode and filter, but names and ordering come
        /// from Config, the settings the items were built with. X values are month indexes 0 to n-1
        /// matching Dates.
        /// </summary>
        public List<GraphData> GetGraphDataList(PotentialTransitionConfig seqConfig)
        {
            List<GraphData> list = new List<GraphData>();

            foreach (var key in GetOrderKeys())
            {
                var item = Items[key];
                // Any value type other than Sum falls back to the median series.
                var values = seqConfig.ValueType == GraphValueType.Sum ? item.SumValues : item.MedValues;
                if (seqConfig.GroupType == TransitionGroupType.DrillDownPotential)
                {
                    List<PotentialValueType> types;
                    // Without a filter, every type valid for the machines is drawn; with one, only
                    // that type.
                    if (seqConfig.DrillDownPotentialFilter == PotentialValueType.None)
                    {
                        types = PotentialValueTypeMixin.GetValidTypes(McInfos);
                    }
                    else
                    {
                        types = new List<PotentialValueType>() { seqConfig.DrillDownPotentialFilter };
                    }

                    for (int i = 0; i < types.Count; i++)
                    {
                        var type = types[i];
                        // Colour follows the type's position, so the same type gets the same
                        // colour for every item.
                        var color = Gui.GetBarGraphColor(i);
                        GraphData data = new GraphData()
                        {
                            ValueType = type,
                            GraphColor = color,
                            ResultItem = item,
                            GraphName = type.Name(),
                            GraphValues = new XyList<double>(values.Indexes().Select(x => x.ToDbl()) , values.Select(x => x.GetValue(type)))
                        };
                        list.Add(data);
                    }
                }
                else
                {
                    // Each item's own colour, blended 10% toward black.
                    var color = item.Color.Blend(Color.Black, 0.1);
                    GraphData data = new GraphData()
                    {
                        ValueType =  PotentialValueType.None,
                        GraphColor = color,
                        ResultItem = item,
                        GraphName = item.Key.GetGraphName(Config.GroupType),
                        GraphValues = new XyList<double>(values.Indexes().Select(x => x.ToDbl()), values.Select(x => x.GetValue(PotentialValueType.None)))
                    };
                    list.Add(data);
                }
            }

            return list;
        }

        /// <summary>
        /// Non-drill-down keys sort by graph name descending; drill-down keeps the dictionary's
        /// enumeration order.
        /// </summary>
        public List<DataGrpKey> GetOrderKeys()
        {
            if (Config.GroupType != TransitionGroupType.DrillDownPotential)
            {
                return Items.Keys.ToList().OrderByDescending(x => x.GetGraphName(Config.GroupType)).ToList();
            }

            return Items.Keys.ToList();
        }

        private bool EqualsProcessData(DataGrpKey drillDownKey, DataGrpKey currentKey)
        {
            return drillDownKey.GetProcessName() == currentKey.GetProcessName();
        }

        /// <summary>
        /// Groups records by their blanked key, then builds one PotentialResultItem per group and
        /// colours them by enumeration position.
        /// </summary>
        private void CreateItems()
        {
            Items = new Dictionary<DataGrpKey, PotentialResultItem>();

            Dictionary<DataGrpKey, List<CycleTimeAnalysisHistoryData>> dic = new Dictionary<DataGrpKey, List<CycleTimeAnalysisHistoryData>>();
            Dictionary<DataGrpKey, List<MachineInfo>> mcDic = new Dictionary<DataGrpKey, List<MachineInfo>>();
            bool hasProcess = Config.DrillDownKey.HasProcessData();
            foreach (var data in CycleTimeAnalysisList)
            {
                // Records whose potentials all sum to nearly zero never reach a group, so such a
                // record cannot create a key.
                if (PotentialIsZero(data)) { continue; }
                // Records whose McId matches no machine get a default MachineInfo for their
                // hierarchy fields.
                var mcInfo = McInfos.FirstOrDefault(x => x.McId == data.McId) ?? new MachineInfo();

                var key = DataGrpKey.CreateKey(mcInfo, data, Config.GroupType, hasProcess);
                // hasProcess is also passed to CreateKey as the drill-down flag, so the process
                // fields survive blanking long enough to be compared with the drill-down key.
                if(hasProcess && EqualsProcessData(Config.DrillDownKey, key).Not()) { continue; }
                if (dic.ContainsKey(key).Not())
                {
                    dic[key] = new List<CycleTimeAnalysisHistoryData>();
                    mcDic[key] = new List<MachineInfo>();
                }

                dic[key].Add(data);
                mcDic[key].Add(mcInfo);
            }

            foreach (var (key, value) in dic)
            {
                Items[key] = new PotentialResultItem(mcDic[key], value, Dates);
                Items[key].Key = key;
            }

            // Colour i is taken from the same palette GetGraphDataList uses by type index.
            foreach (var (item, i) in Items.AndIndex())
            {
                item.Value.Color = Gui.GetBarGraphColor(i);
            }
        }

        /// <summary>
        /// Adds the Sum value of each real potential type; for example, six values of 0 give 0,
        /// which Nearly0 treats as zero, so the record is skipped.
        /// </summary>
        private bool PotentialIsZero(CycleTimeAnalysisHistoryData data)
        {
            double value = 0;
            foreach (var type in PotentialValueTypeMixin.GetAllWithoutNone())
            {
                value += type.GetValue(data, GraphValueType.Sum);
            }
            return value.Nearly0();
        }

        /// <summary>
        /// The search covers whole months: from the first day of the start month to the last day of
        /// the end month, both converted to unspecified time.
        /// </summary>
        void SearchData()
        {
            SearchCycleTimeHistoryArgs pars = new SearchCycleTimeHistoryArgs();
            pars.TargetMcIdList = McInfos.ToList(x => x.McId);
            pars.SearchStart = Config.SpanStart.ToFirstDayOfMonth().ToUnspecifiedTime();
            pars.SearchEnd = Config.SpanEnd.ToLastDayOfMonth().ToUnspecifiedTime();
            var data = ViewerPluginBase.Program.Viewer.Service.SearchCycleTimeHistory(pars);
            CycleTimeAnalysisList.Initialize(data);
        }

        /// <summary>
        /// One entry per month, inclusive; a span from 15 January to 2 March gives 1 January, 1
        /// February and 1 March. An end month before the start month gives an empty list.
        /// </summary>
        void CreateDates()
        {
            Dates.Clear();
            var end = Config.SpanEnd.ToFirstDayOfMonth();
            for (var date = Config.SpanStart.ToFirstDayOfMonth(); date <= end; date = date.AddMonths(1))
            {
                Dates.Add(date);
            }
        }
    }

    /// <summary>
    /// SumValues and MedValues always hold exactly one entry per date passed in, in the same order.
    /// </summary>
    class PotentialResultItem
    {
        public List<MachineInfo> McInfos { get; }
        public DataGrpKey Key { get; set; }
        public List<ValueItem> SumValues { get; } = new List<ValueItem>();
        public List<ValueItem> MedValues { get; } = new List<ValueItem>();
        public Color Color { get; set; } = Color.Black;

        public PotentialResultItem(List<MachineInfo> mcInfos, List<CycleTimeAnalysisHistoryData> dataList, List<DateTime> dates)
        {
            McInfos = mcInfos;
            ValueItem lastSumValue = new ValueItem();
            ValueItem lastMedValue = new ValueItem();
            foreach (var date in dates)
            {
                // Matches records whose AggregateMonth equals the month's date exactly, so only
                // records stamped with that first-of-month value count.
                var list = dataList.Where(x => x.AggregateMonth == date).ToList();
                if (list.IsNullOrEmpty().Not())
                {
                    // Sum and median are built from the same records for the month.
                    var sumVal = ValueItem.FromCycleData(list, McInfos, GraphValueType.Sum);
                    var medVal = ValueItem.FromCycleData(list, McInfos, GraphValueType.Median);
                    SumValues.Add(sumVal);
                    MedValues.Add(medVal);
                    lastSumValue = sumVal;
                    lastMedValue = medVal;
                }
                else
                {
                    SumValues.Add(lastSumValue);
                    MedValues.Add(lastMedValue);
                }
            }
        }
    }


}
