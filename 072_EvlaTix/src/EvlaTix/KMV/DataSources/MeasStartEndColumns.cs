/*
 * Grid row model for measurement start and end records, filled by cloning a MeasStartEnd record
 * through CommonColumns.ToColumns. Each property's GridDisplayAttribute gives its header resource
 * number, ColumnOrder, visibility, sortability and whether it is a detail column. Raw flag and
 * code values are hidden but sortable. Each one is paired with a shown, unsortable string property
 * that shares its Resource number and formats it for display.
 */
using GalleVio.AzureDb;
using System;

namespace EvlaTix.KMV.DataSources
{
    /// <summary>
    /// 計測開始終了データ
    /// </summary>
    public class MeasStartEndColumns : ColumnsBase
    {
        /// <summary>
        /// Carried for conversion only: hidden from the grid and excluded from sorting.
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 1, ColumnOrder = 1, IsDisplay = false, IsSortEnable = false)]
        public MessageType MessageType { get; set; }

        /// <summary>
        /// Dates display with a two-digit year down to the second; EndDate is nullable.
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 2, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true, Format = "yy/MM/dd HH:mm:ss")]
        public DateTime StartDate { get; set; }
        [GridDisplayAttribute(IsDetail = false, Resource = 3, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true, Format = "yy/MM/dd HH:mm:ss")]
        public DateTime? EndDate { get; set; }

        /// <summary>
        /// McId is the only property here marked as a detail column.
        /// </summary>
        [GridDisplayAttribute(IsDetail = true, Resource = 4, ColumnOrder = 1,  IsDisplay = true, IsSortEnable = true)]
        public string McId { get; set; }

        /// <summary>
        /// Most columns share ColumnOrder 1, so their relative order in the sort list follows
        /// GetProperties.
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 5, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        public string Country { get; set; }
        [GridDisplayAttribute(IsDetail = false, Resource = 6, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        public string Company { get; set; }
        [GridDisplayAttribute(IsDetail = false, Resource = 7, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        public string Factory { get; set; }
        [GridDisplayAttribute(IsDetail = false, Resource = 8, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        public string Building { get; set; }
        [GridDisplayAttribute(IsDetail = false, Resource = 9, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        public string LineName { get; set; }
        [GridDisplayAttribute(IsDetail = false, Resource = 10, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        public string EquipmentName { get; set; }
        [GridDisplayAttribute(IsDetail = false, Resource = 11, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        public string EquipmentType { get; set; }
        [GridDisplayAttribute(IsDetail = false, Resource = 12, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        public string MachineType { get; set; }
        [GridDisplayAttribute(IsDetail = false, Resource = 13, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        public string IpAddress { get; set; }
        [GridDisplayAttribute(IsDetail = false, Resource = 14, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        public string WirelessIpAddress { get; set; }
        [GridDisplayAttribute(IsDetail = false, Resource = 15, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        public string LoggerVersion { get; set; }
        [GridDisplayAttribute(IsDetail = false, Resource = 16, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
        public string PcName { get; set; }

        /// <summary>
        /// Sorting uses this hidden boolean, while the grid shows TorquePresenceStr, its True or
        /// False label from CommonColumns.
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 17, ColumnOrder = 1, IsDisplay = false, IsSortEnable = true)]
        public bool TorquePresence { get; set; }
        [GridDisplayAttribute(IsDetail = false, Resource = 17, ColumnOrder = 1, IsDisplay = true, IsSortEnable = false)]
        public string TorquePresenceStr { get { return TorquePresence.ToTF(); } }

        /// <summary>
        /// The hidden integer indexes CutEndTypeStrings; a value outside that list shows as null in
        /// ProcessEndTypeStr.
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 18, ColumnOrder = 1, IsDisplay = false, IsSortEnable = true)]
        public int ProcessEndType { get; set; }
        [GridDisplayAttribute(IsDetail = false, Resource = 18, ColumnOrder = 1, IsDisplay = true, IsSortEnable = false)]
        public string ProcessEndTypeStr { get { return ProcessEndType.To(CommonColumns.CutEndTypeStrings); } }

        /// <summary>
        /// WorkerId is the only column with ColumnOrder 2 and the only one with
        /// EnableSingleCotInEXCEL set; the columns after it take ColumnOrder 3 and so follow it in
        /// the sort list.
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 19, ColumnOrder = 2, IsDisplay = true, IsSortEnable = true, EnableSingleCotInEXCEL = true)]
        public string WorkerId { get; set; }

        [GridDisplayAttribute(IsDetail = false, Resource = 20, ColumnOrder = 3, IsDisplay = true, IsSortEnable = true)]
        public string PhoneNumber { get; set; }
        [GridDisplayAttribute(IsDetail = false, Resource = 21, ColumnOrder = 3, IsDisplay = true, IsSortEnable = true)]
        public string NcMacAddress { get; set; }
        [GridDisplayAttribute(IsDetail = false, Resource = 22, ColumnOrder = 3, IsDisplay = true, IsSortEnable = true)]
        public string PcManufacture { get; set; }
        [GridDisplayAttribute(IsDetail = false, Resource = 23, ColumnOrder = 3, IsDisplay = true, IsSortEnable = true)]
        public string PcModel { get; set; }
        [GridDisplayAttribute(IsDetail = false, Resource = 24, ColumnOrder = 3, IsDisplay = true, IsSortEnable = true)]
        public string PcSkuNumber { get; set; }
        /// <summary>
        /// Three states: true and false map to this class's resources 26 and 27, and null shows as
        /// an empty string rather than null.
        /// </summary>
        [GridDisplayAttribute(IsDetail = false, Resource = 25, ColumnOrder = 3, IsDisplay = false, IsSortEnable = true)]
        public bool? PcIsNormalTerm { get; set; }
        [GridDisplayAttribute(IsDetail = false, Resource = 25, ColumnOrder = 3, IsDisplay = true, IsSortEnable = false)]
        public string PcIsNormalTermStr { get { return PcIsNormalTerm.HasValue ? (PcIsNormalTerm.Value ? ResStr(26) : ResStr(27)) : ""; } }

        /// <summary>
        /// Returns null for every graph item.
        /// </summary>
        public override object BeforeGetGraphValue(GraphItemInfo graphItemInfo)
        {
            return default;
        }

        /// <summary>
        /// Reads from the MeasStartEndColumns resource section, numbered independently of
        /// CommonColumns.
        /// </summary>
        private static string ResStr(int no) { return Program.ResStr.Get("MeasStartEndColumns", no); }
    }
}
