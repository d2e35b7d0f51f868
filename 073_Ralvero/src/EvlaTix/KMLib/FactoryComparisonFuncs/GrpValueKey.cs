using System;
using System.Collections.Generic;
using System.Linq;
using GalleVio;
using GalleVio.FactoryComparison;

namespace EvlaTix.KMLib.FactoryComparisonFuncs
{
    /// <summary>
    /// The place a group of machines stands for (country, company, factory, building, line, machine), filled down to
    /// the level of its GroupType; two keys of the same place are equal.
    /// </summary>
    public class GrpValueKey
    {
        public string Country { get; set; } = "";
        public string Company { get; set; } = "";
        public string Factory { get; set; } = "";
        public string Building { get; set; } = "";
        public string LineName { get; set; } = "";
        public string McId { get; set; } = "";
        public string Name { get; set; } = "";
        /// <summary>The first day of the key's period, where the groups are periods (a GroupType that IsOperatingRatioType)</summary>
        public DateTime Period { get; set; }
        /// <summary>The machine type most of the group's machines have (set by CalcMajorType)</summary>
        public MachineMajorType MajorType { get; set; }

        public void CalcMajorType(List<MachineInfo> machines)
        {
            if (machines.Count > 0)
                MajorType = machines.GroupBy(x => x.MajorType).OrderByDescending(x => x.Count()).First().Key;
        }

        /// <summary>The key's texts from the country down to the group's level, as many as type.SectionCount()</summary>
        public List<string> DisplayStrList(GroupType type)
        {
            var all = new List<string> { Country, Company, Factory, Building, LineName, Name };
            return all.Take(type.SectionCount()).ToList();
        }

        public string DisplayStr(GroupType type) => string.Join(" ", DisplayStrList(type));

        /// <summary>
        /// The key's texts for the label rows under the graph's bar: a period's date, or the places from the group's own
        /// level up to the country (narrowFirst) or from the country down
        /// </summary>
        public List<string> CreateDispList(GroupType type, bool narrowFirst)
        {
            if (type.IsOperatingRatioType())
                return new List<string> { Period.ToString(type == GroupType.Month ? "yyyy/MM" : "yyyy/MM/dd") };
            var list = DisplayStrList(type);
            if (narrowFirst) list.Reverse();
            return list;
        }

        string Id => string.Join("\t", Country, Company, Factory, Building, LineName, McId, Period.Ticks);

        public override bool Equals(object obj) => obj is GrpValueKey key && key.Id == Id;

        public override int GetHashCode() => Id.GetHashCode();
    }
}
