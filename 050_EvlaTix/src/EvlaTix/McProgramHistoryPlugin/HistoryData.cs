/*
 * Defines the data behind the program change history view. BeforeAfterPrgInfo pairs one changed
 * program's change details with its before and after code lines. McPrgChangeColumn is a grid row
 * whose properties become columns through GridDisplay attributes, which give each column's
 * resource key, detail flag, visibility, sort permission and date format. GridDisplayAttribute
 * resolves those resource keys against ViewerPlugin.ResStr.
 */
using System;
using System.Collections.Generic;
using Ralvero.Common;
using EvlaTix.KMV.DataSources;

namespace EvlaTix.McProgramHistoryPlugin
{
    /// <summary>
    /// Holds one program's name, its change data and two separate line lists for its code before
    /// and after the change.
    /// </summary>
    record BeforeAfterPrgInfo(string PrgName
                            , KMLib.McPrgChangeFuncs.McPrgChangeDataChild ChangeInfo
                            , List<string>BeforeCodes
                            , List<string> AfterCodes){}

    /// <summary>
    /// Gives one history row per processing run. Properties marked IsDetail = true (end date, McId,
    /// path number) are separated from the main columns, and every column carries ColumnOrder 1.
    /// </summary>
    class McPrgChangeColumn
    {
        [GridDisplay(IsDetail = false, Resource = ColNames.col_ProcessStartDate, ColumnOrder = 1, IsDisplay = true,
             IsSortEnable = true, Format = "yy/MM/dd HH:mm:ss")]
        public DateTimeOffset ProcessStartDate { get; set; }

        /// <summary>
        /// Uses the same yy/MM/dd HH:mm:ss format as the start date, so a run started and ended on
        /// one day shows two matching-looking stamps.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = ColNames.col_ProcessEndDate, ColumnOrder = 1, IsDisplay = true,
             IsSortEnable = true, Format = "yy/MM/dd HH:mm:ss")]
        public DateTimeOffset ProcessEndDate { get; set; }

        /// <summary>
        /// Uses a literal key "McID" instead of a ColNames constant, and is neither displayed nor
        /// sortable.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = "McID", ColumnOrder = 1
            , IsDisplay = false, IsSortEnable = false)]
        public string McId { get; set; }

        [GridDisplay(IsDetail = false, Resource = ColNames.col_Country, ColumnOrder = 1, IsDisplay = true,
             IsSortEnable = true)]
        public string Country { get; set; }

        [GridDisplay(IsDetail = false, Resource = ColNames.col_Company, ColumnOrder = 1, IsDisplay = true,
             IsSortEnable = true)]
        public string Company { get; set; }

        [GridDisplay(IsDetail = false, Resource = ColNames.col_Factory, ColumnOrder = 1, IsDisplay = true,
             IsSortEnable = true)]
        public string Factory { get; set; }

        [GridDisplay(IsDetail = false, Resource = ColNames.col_Building, ColumnOrder = 1, IsDisplay = true,
             IsSortEnable = true)]
        public string Building { get; set; }

        [GridDisplay(IsDetail = false, Resource = ColNames.col_LineName, ColumnOrder = 1, IsDisplay = true,
             IsSortEnable = true)]
        public string LineName { get; set; }

        [GridDisplay(IsDetail = false, Resource = ColNames.col_EquipmentName, ColumnOrder = 1, IsDisplay = true,
             IsSortEnable = true)]
        public string EquipmentName { get; set; }

        /// <summary>
        /// Starts as an empty string, so a row with no main program set still sorts and displays
        /// without a null value.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = ColNames.col_MainPrgName, ColumnOrder = 1, IsDisplay = true,
             IsSortEnable = true)]
        public string MainPrgName { get; set; } = "";

        [GridDisplay(IsDetail = false, Resource = ColNames.col_PartsNo, ColumnOrder = 1, IsDisplay = true,
             IsSortEnable = true)]
        public string PartsNo { get; set; }

        [GridDisplay(IsDetail = false, Resource = ColNames.col_PartsName, ColumnOrder = 1, IsDisplay = true,
             IsSortEnable = true)]
        public string PartsName { get; set; }

        [GridDisplay(IsDetail = false, Resource = ColNames.col_ProcessName, ColumnOrder = 1, IsDisplay = true,
             IsSortEnable = true)]
        public string ProcessName { get; set; }

        /// <summary>
        /// Holds the changed programs already joined into a single string, so the grid sorts this
        /// column as text.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = ColNames.col_ChangePrgList, ColumnOrder = 1, IsDisplay = true,
             IsSortEnable = true)]
        public string ChangePrgListStr { get; set; }

        [GridDisplay(IsDetail = true, Resource = ColNames.col_PathNo, ColumnOrder = 1, IsDisplay = true,
             IsSortEnable = true)]
        public int PathNo { get; set; }

        /// <summary>
        /// Each new row gets its own GUID string, hidden and not sortable.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = "ID", ColumnOrder = 1, IsDisplay = false,
             IsSortEnable = false)]
        public string Id { get; set; } = Guid.NewGuid().ToString();
    }

    /// <summary>
    /// Points the base attribute at this plugin's resource strings, so the keys used above are
    /// looked up there.
    /// </summary>
    public sealed class GridDisplayAttribute : GridDisplayAttributeBase
    {
        protected override ResString ResString => ViewerPlugin.ResStr;
    }
}
