using System;
using System.Collections.Generic;
using System.Linq;
using EvlaTix.KMLib;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;

namespace EvlaTix.KMV.VolumeViews
{
    /// <summary>A machine's production volumes (the server's production volume history) over a period</summary>
    public class VolumeViewData
    {
        public List<ProductionVolume> Items { get; private set; } = new List<ProductionVolume>();

        public void Read(MachineInfo mc, DateTime beginDate, DateTime endDate)
        {
            var cond = new ProductionVolumeSearchCondition
            {
                McIdFilterEnabled = true,
                SelectedMcIdList = new List<string> { mc.McId },
                SortColumn = "StartDate",
                Acending = true,
                FromDate = beginDate,
                ToDate = endDate,
            };
            Items = Program.Service.SearchDwhProductionVolume(cond, int.MaxValue, 0).ResultList.ToList();
        }

        /// <summary>
        /// The finished works of each period that begins at dates (the last ends at endDate), by part number:
        /// a volume counts in the period its start falls in
        /// </summary>
        public Dictionary<DateTime, Dictionary<string, VolumeCount>> GetVolumes(List<DateTime> dates, DateTime endDate)
        {
            var ret = new Dictionary<DateTime, Dictionary<string, VolumeCount>>();
            for (int i = 0; i < dates.Count; i++)
            {
                var last = i + 1 < dates.Count ? dates[i + 1] : endDate;
                ret[dates[i]] = Items.Where(x => dates[i] <= x.StartDate && x.StartDate < last).GroupBy(x => x.WorkPartsNo)
                    .ToDictionary(x => x.Key, x => new VolumeCount { Count = x.Sum(y => y.FinishCount) });
            }
            return ret;
        }
    }
}

namespace EvlaTix.KMV
{
    /// <summary>The works a machine finished (of one part number, in one period)</summary>
    public class VolumeCount
    {
        public int Count { get; set; }
    }
}
