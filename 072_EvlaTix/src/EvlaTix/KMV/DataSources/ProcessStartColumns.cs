/*
 * Describes one process-start record as a flat grid row, where each public property's GridDisplay
 * attribute gives its resource number, column order, visibility, sortability and detail flag, and
 * most properties also carry GraphDisplay(IsLineX = true). Several values come in pairs: a hidden,
 * sortable raw property (an int or bool) and a displayed, non-sortable string computed from it.
 * Both members of a pair share one ColumnOrder, so they occupy a single column position.
 * ToEndColmuns copies the identifying and location fields into a new ProcessEndColumns, and the
 * explicit IProcessColumns member exposes StartDate as the process begin date.
 */
using System;
using System.Collections.Concurrent;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMV.Columns;
using GalleVio;

namespace EvlaTix.KMV.DataSources
{
    /// <summary>
    /// Derives from ColumnsBase, whose BeforeGetGraphValue it overrides, and implements
    /// IProcessColumns and IMcColumns; ProcessBeginDate is the only interface member written out
    /// explicitly here.
    /// </summary>
    public class ProcessStartColumns : ColumnsBase, IProcessColumns, IMcColumns
    {
        /// <summary>
        /// The format prints a two-digit year and a 24-hour clock (hours 00 to 23). This is one of
        /// only two displayed columns without GraphDisplay; the other is SystemNoStr.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 1, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true, Format = "yy/MM/dd HH:mm:ss")]
        public DateTime StartDate { get; set; }
        /// <summary>
        /// WorkPartsNo, WorkPartsName, Material and the other strings without an initializer stay
        /// null until set, unlike ProcessName and the later strings that are initialized to "".
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 2, ColumnOrder = 2, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true)]
        public string WorkPartsNo { get; set; }
        [GridDisplay(IsDetail = false, Resource = 3, ColumnOrder = 3, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true)]
        public string WorkPartsName { get; set; }
        [GridDisplay(IsDetail = false, Resource = 4, ColumnOrder = 4, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true)]
        public string ProcessName { get; set; } = "";
        [GridDisplay(IsDetail = false, Resource = 5, ColumnOrder = 5, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true)]
        public int CommentCount { get; set; }
        [GridDisplay(IsDetail = false, Resource = 6, ColumnOrder = 6, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true)]
        public string Material { get; set; }
        [GridDisplay(IsDetail = false, Resource = 7, ColumnOrder = 7, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true)]
        public string HeatTreatmentSymbol { get; set; }
        [GridDisplay(IsDetail = false, Resource = 8, ColumnOrder = 8, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true)]
        public string WorkId { get; set; }
        [GridDisplay(IsDetail = false, Resource = 9, ColumnOrder = 9, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true)]
        public string MainPrgNo { get; set; }
        /// <summary>
        /// McId is the only property in this class marked IsDetail = true.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 10, ColumnOrder = 10, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true)]
        public string McId { get; set; }
        [GridDisplay(IsDetail = false, Resource = 11, ColumnOrder = 11, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true)]
        public string Country { get; set; }
        [GridDisplay(IsDetail = false, Resource = 12, ColumnOrder = 12, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true)]
        public string Company { get; set; }
        [GridDisplay(IsDetail = false, Resource = 13, ColumnOrder = 13, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true)]
        public string Factory { get; set; }
        [GridDisplay(IsDetail = false, Resource = 14, ColumnOrder = 14, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true)]
        public string Building { get; set; }
        [GridDisplay(IsDetail = false, Resource = 15, ColumnOrder = 15, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true)]
        public string LineName { get; set; }
        [GridDisplay(IsDetail = false, Resource = 16, ColumnOrder = 16, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true)]
        public string EquipmentName { get; set; }
        [GridDisplay(IsDetail = false, Resource = 17, ColumnOrder = 17, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true)]
        public string EquipmentType { get; set; } = "";
        [GridDisplay(IsDetail = false, Resource = 18, ColumnOrder = 18, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true)]
        public string MachineType { get; set; } = "";
        [GridDisplay(IsDetail = false, Resource = 19, ColumnOrder = 19, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true)]
        public string IpAddress { get; set; } = "";
        [GridDisplay(IsDetail = false, Resource = 20, ColumnOrder = 20, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true)]
        public string WirelessIpAddress { get; set; } = "";
        [GridDisplay(IsDetail = false, Resource = 21, ColumnOrder = 21, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true)]
        public string LoggerVersion { get; set; } = "";
        [GridDisplay(IsDetail = false, Resource = 22, ColumnOrder = 22, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true)]
        public string PcName { get; set; } = "";
        /// <summary>
        /// SystemNo is hidden but sortable and is shown through SystemNoStr below; both use
        /// ColumnOrder 16.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 40, ColumnOrder = 16, IsDisplay = false, IsSortEnable = true)]
        public int SystemNo { get; set; }
        /// <summary>
        /// Negative numbers display as an empty cell and zero or above as digits, so -1 shows
        /// nothing and 7 shows "7". SystemNo has no initializer, so a fresh row shows "0".
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 41, ColumnOrder = 16, IsDisplay = true, IsSortEnable = false)]
        public string SystemNoStr => SystemNo >= 0 ? SystemNo.ToString() : "";
        /// <summary>
        /// The integer code is kept hidden for sorting, and ProcessEndTypeStr supplies the text
        /// shown at the same ColumnOrder 23.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 23, ColumnOrder = 23, IsDisplay = false, IsSortEnable = true)]
        public int ProcessEndType { get; set; }
        /// <summary>
        /// Passes the code together with the CutEndTypeStrings table to
        /// CommonColumns.To&lt;string&gt;. The conversion runs on every read, so it always reflects
        /// the current ProcessEndType.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 24, ColumnOrder = 23, IsDisplay = true, IsSortEnable = false), GraphDisplay(IsLineX = true)]
        public string ProcessEndTypeStr => CommonColumns.To<string>(ProcessEndType, CommonColumns.CutEndTypeStrings);
        [GridDisplay(IsDetail = false, Resource = 25, ColumnOrder = 24, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true)]
        public string OperatorName { get; set; } = "";
        /// <summary>
        /// The six flags from ToolPresence to MaterialComment all follow one pattern: a hidden
        /// sortable bool, then a displayed string from CommonColumns.ToTF at the same ColumnOrder,
        /// running from 25 to 30.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 26, ColumnOrder = 25, IsDisplay = false, IsSortEnable = true)]
        public bool ToolPresence { get; set; }
        [GridDisplay(IsDetail = false, Resource = 27, ColumnOrder = 25, IsDisplay = true, IsSortEnable = false), GraphDisplay(IsLineX = true)]
        public string ToolPresenceStr => CommonColumns.ToTF(ToolPresence);
        [GridDisplay(IsDetail = false, Resource = 28, ColumnOrder = 26, IsDisplay = false, IsSortEnable = true)]
        public bool TorquePresence { get; set; }
        [GridDisplay(IsDetail = false, Resource = 29, ColumnOrder = 26, IsDisplay = true, IsSortEnable = false), GraphDisplay(IsLineX = true)]
        public string TorquePresenceStr => CommonColumns.ToTF(TorquePresence);
        [GridDisplay(IsDetail = false, Resource = 30, ColumnOrder = 27, IsDisplay = false, IsSortEnable = true)]
        public bool PartNumComment { get; set; }
        [GridDisplay(IsDetail = false, Resource = 31, ColumnOrder = 27, IsDisplay = true, IsSortEnable = false), GraphDisplay(IsLineX = true)]
        public string PartNumCommentStr => CommonColumns.ToTF(PartNumComment);
        [GridDisplay(IsDetail = false, Resource = 32, ColumnOrder = 28, IsDisplay = false, IsSortEnable = true)]
        public bool PartNameComment { get; set; }
        [GridDisplay(IsDetail = false, Resource = 33, ColumnOrder = 28, IsDisplay = true, IsSortEnable = false), GraphDisplay(IsLineX = true)]
        public string PartNameCommentStr => CommonColumns.ToTF(PartNameComment);
        [GridDisplay(IsDetail = false, Resource = 34, ColumnOrder = 29, IsDisplay = false, IsSortEnable = true)]
        public bool ProcessComment { get; set; }
        [GridDisplay(IsDetail = false, Resource = 35, ColumnOrder = 29, IsDisplay = true, IsSortEnable = false), GraphDisplay(IsLineX = true)]
        public string ProcessCommentStr => CommonColumns.ToTF(ProcessComment);
        [GridDisplay(IsDetail = false, Resource = 36, ColumnOrder = 30, IsDisplay = false, IsSortEnable = true)]
        public bool MaterialComment { get; set; }
        [GridDisplay(IsDetail = false, Resource = 37, ColumnOrder = 30, IsDisplay = true, IsSortEnable = false), GraphDisplay(IsLineX = true)]
        public string MaterialCommentStr => CommonColumns.ToTF(MaterialComment);
        [GridDisplay(IsDetail = false, Resource = 38, ColumnOrder = 31, IsDisplay = true, IsSortEnable = true), GraphDisplay(IsLineX = true)]
        public string LinkExcelName { get; set; } = "";
        /// <summary>
        /// WorkerId is the only column in this class that sets EnableSingleCotInEXCEL.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 39, ColumnOrder = 32, IsDisplay = true, IsSortEnable = true, EnableSingleCotInEXCEL = true), GraphDisplay(IsLineX = true)]
        public string WorkerId { get; set; } = "";

        /// <summary>
        /// Returns null for every graphItemInfo, without reading it or any property of the row.
        /// </summary>
        public override object BeforeGetGraphValue(GraphItemInfo graphItemInfo)
        {
            return null;
        }
        /// <summary>
        /// Builds a new ProcessEndColumns carrying 13 of this row's values. WorkId, MainPrgNo,
        /// HeatTreatmentSymbol, CommentCount, the network and logger fields, the flags and the
        /// other remaining properties are not copied, so they keep the new object's own defaults.
        /// The strings are assigned by reference, so a null WorkPartsNo here stays null in the
        /// result.
        /// </summary>
        public ProcessEndColumns ToEndColmuns()
        {
            return new ProcessEndColumns()
            {
                StartDate = StartDate,
                McId = McId,
                WorkPartsNo = WorkPartsNo,
                WorkPartsName = WorkPartsName,
                ProcessName = ProcessName,
                Material = Material,
                Country = Country,
                Company = Company,
                Factory = Factory,
                Building = Building,
                LineName = LineName,
                EquipmentName = EquipmentName,
                EquipmentType = EquipmentType
            };
        }
        /// <summary>
        /// Explicit implementation, reachable only through an IProcessColumns reference. It reads
        /// StartDate on each access, so a later change to StartDate changes the reported value.
        /// </summary>
        DateTime IProcessColumns.ProcessBeginDate => StartDate;
    }
}
