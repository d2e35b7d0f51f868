/*
 * Extension helpers on GroupType for the factory comparison view: child types, display order,
 * header labels, names, section counts and ratio date ranges. Types split into a location
 * hierarchy (Company, Factory, Building, Line, Machine) and the operating-ratio periods Day, Week
 * and Month. Labels come from a shared resource table keyed by the GroupType name and a number.
 * Values with no case in a switch, such as AggregateType, throw ArgumentOutOfRangeException.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using GalleVio.AzureDb;

namespace GalleVio.FactoryComparison {
    public static class GroupTypeMixin {
        public static List<GroupType> ChildTypes(this GroupType type) {
            // Period types are appended to every result. Even Machine, Day, Week and Month
            // therefore return Day, Week and Month as children, and Line gives Machine, Day, Week,
            // Month.
            var ortTypes = GetAll(false, false).Where(x => x.IsOperatingRatioType()).ToList();
            var res = type switch
            {
                GroupType.Company => new List<GroupType> {
                    GroupType.Factory, GroupType.Building, GroupType.Line, GroupType.Machine },
                GroupType.Factory => new List<GroupType> { GroupType.Line, GroupType.Machine },
                GroupType.Building => new List<GroupType> { GroupType.Line, GroupType.Machine },
                GroupType.Line => new List<GroupType> { GroupType.Machine },
                GroupType.Machine => new List<GroupType>(),
                GroupType.Day => new List<GroupType>(),
                GroupType.Week => new List<GroupType>(),
                GroupType.Month => new List<GroupType>(),
                _ => throw new ArgumentOutOfRangeException(nameof(type), type, null)
            };
            return res.Concat(ortTypes).ToList();
        }

        /// <summary>
        /// Passing true for noneOperatingRatioType keeps only the location levels. The result is
        /// sorted by GetEnumOrderNo, so Company comes first and Month last.
        /// </summary>
        public static List<GroupType> GetAll(bool noneOperatingRatioType, bool nonCompany) {
            // AggregateType must be removed before the sort, because GetEnumOrderNo has no case
            // for it and would throw.
            var all = EnumMixIn.GetAll<GroupType>().Where(x => x != GroupType.AggregateType).ToList();
            if (noneOperatingRatioType) {
                all = all.Where(x => IsOperatingRatioType(x).Not()).ToList();
            }

            all = all.OrderBy(x => x.GetEnumOrderNo()).ToList();
            return all;
        }
        /// <summary>
        /// Fixed display order: Company 0, then the location levels 1 to 4 from Factory down to
        /// Machine, then Day 5, Week 6 and Month 7.
        /// </summary>
        public static int GetEnumOrderNo(this GroupType type) {
            switch (type) {
                case GroupType.Factory:
                    return 1;
                case GroupType.Building:
                    return 2;
                case GroupType.Line:
                    return 3;
                case GroupType.Machine:
                    return 4;
                case GroupType.Day:
                    return 5;
                case GroupType.Week:
                    return 6;
                case GroupType.Month:
                    return 7;
                case GroupType.Company:
                    return 0;
                default:
                    throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        /// <summary>
        /// Builds labels from entry 5 toward the deeper levels, stops at the given type, then
        /// reverses them. For example, Factory adds 5, 6, 7 and returns 7, 6, 5, and Machine
        /// returns the six entries 10 down to 5. Period types return entry 11 alone. The count
        /// equals SectionCount.
        /// </summary>
        public static List<string> HeaderStrs(this GroupType type) {
            if (type.IsOperatingRatioType())
                return new List<string> { type.ResStr(11) };

            var res = new List<string>();
            Func<List<string>> end = () => {
                res.Reverse();
                return res;
            };
            res.Add(type.ResStr(5));
            res.Add(type.ResStr(6));
            if (type.Equals(GroupType.Company)) return end();

            res.Add(type.ResStr(7));
            if (type.Equals(GroupType.Factory)) return end();

            res.Add(type.ResStr(8));
            if (type.Equals(GroupType.Building)) return end();

            res.Add(type.ResStr(9));
            if (type.Equals(GroupType.Line)) return end();

            res.Add(type.ResStr(10));
            return end();
        }

        public static bool IsOperatingRatioType(this GroupType type) {
            return type.EqualsAny(GroupType.Day, GroupType.Week, GroupType.Month);
        }

        /// <summary>
        /// Uses entries 1 to 4 for Factory through Machine, 12 to 14 for the periods and 15 for
        /// Company.
        /// </summary>
        public static string Name(this GroupType type) {
            return type switch
            {
                GroupType.Company => type.ResStr(15),
                GroupType.Factory => type.ResStr(1),
                GroupType.Building => type.ResStr(2),
                GroupType.Line => type.ResStr(3),
                GroupType.Machine => type.ResStr(4),
                GroupType.Day => type.ResStr(12),
                GroupType.Week => type.ResStr(13),
                GroupType.Month => type.ResStr(14),
                _ => throw new ArgumentOutOfRangeException(nameof(type), type, null)
            };
        }

        /// <summary>
        /// The receiver is ignored. Every label is looked up by number under the GroupType section
        /// of PipeApp.ResStr.
        /// </summary>
        static string ResStr(this Enum e, int no) => PipeApp.ResStr.Get(nameof(GroupType), no);

        /// <summary>
        /// Looks back from endDate by 30 days for Day, 3 months for Week and 12 months for Month.
        /// Location types throw.
        /// </summary>
        public static DateTime GetRatioSearchStartDate(this GroupType type, DateTime endDate) => type switch
        {
            GroupType.Day => endDate.AddDays(-30),
            GroupType.Week => endDate.AddMonths(-3),
            GroupType.Month => endDate.AddMonths(-12),
            _ => throw new ArgumentOutOfRangeException(nameof(type), type, null)
        };

        public static AggregateType GetRatioAggType(this GroupType type) => type switch
        {
            GroupType.Day => AggregateType.Daily,
            GroupType.Week => AggregateType.Weekly,
            GroupType.Month => AggregateType.Monthly,
            _ => throw new ArgumentOutOfRangeException(nameof(type), type, null)
        };

        public static int SectionCount(this GroupType type) {
            if(type.IsOperatingRatioType()) {
                return 1;
            }

            return type switch
            {
                GroupType.Company => 2,
                GroupType.Factory => 3,
                GroupType.Building => GroupType.Factory.SectionCount() + 1,
                GroupType.Line => GroupType.Building.SectionCount() + 1,
                GroupType.Machine => GroupType.Line.SectionCount() + 1,
                _ => throw new ArgumentOutOfRangeException(nameof(type), type, null)
            };
        }
    }
}
