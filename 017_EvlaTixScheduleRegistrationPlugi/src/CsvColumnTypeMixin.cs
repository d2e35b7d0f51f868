/*
 * Helpers for the CSV column types: listing every enum value, the display name of each type from
 * the CsvColumnType resource section, and each type's default column number.
 */
namespace EvlaTix.ScheduleRegistrationPlugin
{
    using System;
    using System.Collections.Generic;

    using Ralvero.Common.Data;

    internal static class CsvColumnTypeMixin
    {
        public static List<CsvColumnType> GetAll() =>
            EnumMixIn.GetAll<CsvColumnType>();

        public static string Name(this CsvColumnType type)
        {
            switch (type)
            {
                case CsvColumnType.Order: { return ResStr(1); }
                case CsvColumnType.ProcessName: { return ResStr(2); }
                case CsvColumnType.StartDate: { return ResStr(3); }
                case CsvColumnType.EndDate: { return ResStr(4); }
                case CsvColumnType.MachineryName: { return ResStr(5); }
                case CsvColumnType.PartsNum: { return ResStr(6); }

                // Any value without a case throws, so a new enum member needs a case in both
                // switches.
                default: { throw new ArgumentOutOfRangeException("type", type, null); }
            }
        }

        /// <summary>
        /// Default column numbers are 0, 3, 5, 6, 7 and 9. ImportConfig's constructor uses this as
        /// the default for every type, so a missing case throws when an ImportConfig is built.
        /// </summary>
        public static int DefaultClmNo(this CsvColumnType type)
        {
            switch (type)
            {
                case CsvColumnType.Order: { return 0; }
                case CsvColumnType.ProcessName: { return 3; }
                case CsvColumnType.StartDate: { return 5; }
                case CsvColumnType.EndDate: { return 6; }
                case CsvColumnType.MachineryName: { return 7; }
                case CsvColumnType.PartsNum: { return 9; }

                default: { throw new ArgumentOutOfRangeException("type", type, null); }
            }
        }

        private static string ResStr(int no) =>
            ViewerPlugin.ResStr.Get("CsvColumnType", no);
    }
}
