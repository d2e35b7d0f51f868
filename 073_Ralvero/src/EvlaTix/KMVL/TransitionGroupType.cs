using System;

namespace EvlaTix.KMVL
{
    /// <summary>
    /// How the potential (013) and power (030) transition views group their machines: the members both name.
    /// The potential view names a level by what its path sums up to (SummaryLine: the machines of one line).
    /// </summary>
    public enum TransitionGroupType
    {
        One,
        Month,
        Country,
        Company,
        Factory,
        Building,
        Line,
        LineName = Line,
        McName,
        Equipment = McName,
        OpType,
        Process,
        DrillDownPotential,

        SummaryCountry = Company,
        SummaryCompany = Factory,
        SummaryFactory = Building,
        SummaryBuilding = Line,
        SummaryLine = McName,
        SummaryProcess = Process,
        SummaryEquipmentType = DrillDownPotential,
    }

    /// <summary>Names and kinds of TransitionGroupType, shared by both views (each lists its own levels)</summary>
    public static class TransitionGroupTypeNameMixIn
    {
        public static string Name(this TransitionGroupType type)
        {
            switch (type)
            {
                case TransitionGroupType.One: return ResStr(1);
                case TransitionGroupType.Country: return ResStr(2);
                case TransitionGroupType.Company: return ResStr(3);
                case TransitionGroupType.Factory: return ResStr(4);
                case TransitionGroupType.Building: return ResStr(5);
                case TransitionGroupType.Line: return ResStr(6);
                case TransitionGroupType.McName: return ResStr(7);
                case TransitionGroupType.OpType: return ResStr(8);
                case TransitionGroupType.Process: return ResStr(9);
                case TransitionGroupType.DrillDownPotential: return ResStr(10);
                default: throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        /// <summary>True for the levels that group by the machines' place (company down to the machine)</summary>
        public static bool IsMcInfoType(this TransitionGroupType type) =>
            type == TransitionGroupType.Company || type == TransitionGroupType.Factory || type == TransitionGroupType.Building
            || type == TransitionGroupType.Line || type == TransitionGroupType.McName;

        static string ResStr(int no) => Program.ResStr.Get("PowerTransitionGroupType", no);
    }
}
