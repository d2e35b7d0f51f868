/*
 * Describes one row of the chip fragmentation auto-tune history grid and how that row is filled.
 * The Mapper copies fields from a ChipFragAutoTuneProgressInfo into a new row. The GridDisplay
 * attribute on each property sets that column's header resource, order, detail or summary role,
 * visibility, alignment and number format, and GetInfos turns these into column descriptions. The
 * machine location columns read through McInfo, which the Mapper does not copy, so it has to be
 * set separately. Several raw enum or bool values are kept hidden beside a text or number column
 * computed from them.
 */
using System;
using System.Collections.Generic;
using System.Linq.Expressions;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMV.DataSources;
using GalleVio;
using GalleVio.ChipFragmentationPrgs;
using GalleVio.SqlServerModel;

namespace EvlaTix.KMVL.ChipFragmentationPrgs {
    public class AutoTuneHistoryColumns : ColumnsBase {
        /// <summary>
        /// Id is a detail-only column that is never displayed, and unlike the other columns its
        /// Resource is the text ID rather than a number.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = "ID", ColumnOrder = 1,
            IsDisplay = false)]
        public string Id { get; set; }
        /// <summary>
        /// Summary columns, those with IsDetail false, are the ones AutoTuneHistoryConfig shows by
        /// default, while detail columns start hidden.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 1, ColumnOrder = 2,
            IsDisplay = true)]
        public DateTime StartDate { get; set; }
        [GridDisplay(IsDetail = false, Resource = 2, ColumnOrder = 3,
            IsDisplay = true)]
        public DateTime LastUpdateDate { get; set; }
        /// <summary>
        /// The Mapper copies McId from the source, but nothing here uses it to fill McInfo.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 3, ColumnOrder = 4,
            IsDisplay = false)]
        public string McId { get; set; } = "";

        /// <summary>
        /// This is not a grid column because it has no GridDisplay attribute. It starts as an empty
        /// MachineInfo so the location columns below can be read before a real one is assigned.
        /// </summary>
        public MachineInfo McInfo { get; set; } = new MachineInfo();

        /// <summary>
        /// These location columns are computed from McInfo on each read, so assigning a new
        /// MachineInfo changes all of them at once.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 4, ColumnOrder = 5,
            IsDisplay = true)]
        public string Country => McInfo.Country;
        [GridDisplay(IsDetail = true, Resource = 5, ColumnOrder = 6,
            IsDisplay = true)]
        public string Company => McInfo.Company;
        [GridDisplay(IsDetail = true, Resource = 6, ColumnOrder = 7,
            IsDisplay = true)]
        public string Factory => McInfo.Factory;
        [GridDisplay(IsDetail = true, Resource = 7, ColumnOrder = 8,
            IsDisplay = true)]
        public string Building => McInfo.Building;
        [GridDisplay(IsDetail = true, Resource = 8, ColumnOrder = 9,
            IsDisplay = true)]
        public string LineName => McInfo.LineName;
        [GridDisplay(IsDetail = false, Resource = 9, ColumnOrder = 10,
            IsDisplay = true)]
        public string MachineryName => McInfo.Name;
        [GridDisplay(IsDetail = false, Resource = 10, ColumnOrder = 11,
            IsDisplay = true)]
        public DateTime ProcessBeginDate { get; set; }
        [GridDisplay(IsDetail = true, Resource = 11, ColumnOrder = 12,
            IsDisplay = true)]
        public DateTime ProcessEndDate { get; set; }
        [GridDisplay(IsDetail = false, Resource = 12, ColumnOrder = 13,
            IsDisplay = true)]
        public string WorkPartsNo { get; set; }
        [GridDisplay(IsDetail = true, Resource = 13, ColumnOrder = 14,
            IsDisplay = true)]
        public string WorkPartsName { get; set; }
        [GridDisplay(IsDetail = false, Resource = 14, ColumnOrder = 15,
            IsDisplay = true)]
        public string ProcessName { get; set; } = "";
        [GridDisplay(IsDetail = false, Resource = 15, ColumnOrder = 16,
            IsDisplay = true)]
        public string MainPrgNo { get; set; }
        /// <summary>
        /// The raw State is hidden, and StateStr at the same ColumnOrder carries its display name.
        /// IsOrderedAbort, FeedUnit, RotationType, FreqRate and Axis are each paired the same way
        /// with a text or value column.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 16, ColumnOrder = 17,
            IsDisplay = false)]
        public ChipFragAutoTuneState State { get; set; }
        [GridDisplay(IsDetail = false, Resource = 17, ColumnOrder = 17,
            IsDisplay = true)]
        public string StateStr => State.GetName();
        [GridDisplay(IsDetail = true, Resource = 18, ColumnOrder = 18,
            IsDisplay = true)]
        public string ErrorContents { get; set; } = "";
        /// <summary>
        /// #0.00 is a .NET custom numeric format that keeps two decimals and at least one integer
        /// digit, so 1.5 shows as 1.50 and .5 as 0.50.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 47,
            ColumnOrder = 19, IsDisplay = true, IsRight = true,
            Format = "#0.00")]
        public double StartAmpMultiplier { get; set; }
        [GridDisplay(IsDetail = false, Resource = 19, ColumnOrder = 19,
            IsDisplay = true, IsRight = true,
            Format = "#0.00")]
        public double CurrentAmpMultiplier { get; set; }
        /// <summary>
        /// This column keeps three decimals, so 0.2 shows as 0.200.
        /// </summary>
        [GridDisplay(IsDetail = false, Resource = 20, ColumnOrder = 20,
            IsDisplay = true, IsRight = true,
            Format = "#0.000")]
        public double CurrentAirSwingWidth { get; set; }
        [GridDisplay(IsDetail = false, Resource = 21, ColumnOrder = 21,
            IsDisplay = true, IsRight = true)]
        public double TargetAirSwingWidth { get; set; }
        [GridDisplay(IsDetail = true, Resource = 22, ColumnOrder = 22,
            IsDisplay = false, IsCenter = true)]
        public bool IsOrderedAbort { get; set; }
        /// <summary>
        /// Shows resource text 24 when the abort was ordered and text 25 otherwise, both looked up
        /// through ResStr.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 23, ColumnOrder = 22,
            IsDisplay = false, IsCenter = true)]
        public string IsOrderedAbortStr =>
            IsOrderedAbort ? ResStr(24) : ResStr(25);
        [GridDisplay(IsDetail = true, Resource = 26, ColumnOrder = 23,
            IsDisplay = true)]
        public int TuneMacroNo { get; set; }
        [GridDisplay(IsDetail = true, Resource = 27, ColumnOrder = 24,
            IsDisplay = false)]
        public FeedUnitType FeedUnit { get; set; }
        [GridDisplay(IsDetail = true, Resource = 28, ColumnOrder = 24,
            IsDisplay = true)]
        public string FeedUnitStr => FeedUnit.Name();
        [GridDisplay(IsDetail = true, Resource = 29, ColumnOrder = 25,
            IsDisplay = false)]
        public RotationType RotationType { get; set; }
        [GridDisplay(IsDetail = true, Resource = 30, ColumnOrder = 25,
            IsDisplay = true)]
        public string RotationTypeStr => RotationType.Name();
        [GridDisplay(IsDetail = true, Resource = 31, ColumnOrder = 26,
            IsDisplay = false)]
        public FreqRateType FreqRate { get; set; }
        /// <summary>
        /// Shows the number that FreqRate.ToDblValue derives from the enum, right-aligned like the
        /// other numeric columns.
        /// </summary>
        [GridDisplay(IsDetail = true, Resource = 32, ColumnOrder = 26,
            IsDisplay = true, IsRight = true)]
        public double FreqRateValue => FreqRate.ToDblValue();
        [GridDisplay(IsDetail = true, Resource = 33, ColumnOrder = 27,
            IsDisplay = true, IsRight = true)]
        public int PointsPerCycle { get; set; }
        [GridDisplay(IsDetail = true, Resource = 34, ColumnOrder = 28,
            IsDisplay = true)]
        public int TuneMacroVarNo1 { get; set; }
        [GridDisplay(IsDetail = true, Resource = 35, ColumnOrder = 29,
            IsDisplay = true)]
        public int TuneMacroVarNo2 { get; set; }
        [GridDisplay(IsDetail = true, Resource = 36, ColumnOrder = 30,
            IsDisplay = true)]
        public int MeasTriggerNNo { get; set; }
        [GridDisplay(IsDetail = false, Resource = 37, ColumnOrder = 31,
            IsDisplay = true)]
        public int ProgramNo { get; set; }
        [GridDisplay(IsDetail = false, Resource = 38, ColumnOrder = 32,
            IsDisplay = true)]
        public int BlockNo { get; set; }
        [GridDisplay(IsDetail = true, Resource = 39, ColumnOrder = 33,
            IsDisplay = false)]
        public DateTime PrgStartDate { get; set; }
        [GridDisplay(IsDetail = true, Resource = 40, ColumnOrder = 34,
            IsDisplay = false)]
        public DateTime PrgEndDate { get; set; }
        [GridDisplay(IsDetail = true, Resource = 41, ColumnOrder = 35,
            IsDisplay = true)]
        public string SrcProgram { get; set; }
        [GridDisplay(IsDetail = false, Resource = 42, ColumnOrder = 36,
            IsDisplay = true)]
        public string DstProgram { get; set; }
        [GridDisplay(IsDetail = true, Resource = 43, ColumnOrder = 37,
            IsDisplay = false)]
        public TuneAxisType Axis { get; set; }
        [GridDisplay(IsDetail = true, Resource = 44, ColumnOrder = 37,
            IsDisplay = false, IsCenter = true)]
        public string AxisStr => Axis.Name();
        [GridDisplay(IsDetail = true, Resource = 45, ColumnOrder = 38,
            IsDisplay = false, IsRight = true)]
        public double ModalF { get; set; }
        [GridDisplay(IsDetail = true, Resource = 46, ColumnOrder = 39,
            IsDisplay = false, IsRight = true)]
        public double ModalS { get; set; }

        public override object BeforeGetGraphValue(GraphItemInfo graphItemInfo) => null;

        /// <summary>
        /// Builds the column descriptions from this type on every call, passing the account's
        /// length unit from Program.Viewer.Service. AutoTuneHistoryConfig uses the result to derive
        /// default column visibility.
        /// </summary>
        public static List<GridDisplayInfo> GetInfos() =>
            GridDisplayInfo.GetDisplayColumns(
                typeof(AutoTuneHistoryColumns),
                Program.Viewer.Service.AccountLengthUnit);
        /// <summary>
        /// A new mapper is built each time this property is read. Each Add pairs a source member of
        /// ChipFragAutoTuneProgressInfo with a settable row property. Computed text columns and
        /// McInfo have no entry, so a new stored column needs a line here or it stays at its
        /// default.
        /// </summary>
        public static ObjectMapper<ChipFragAutoTuneProgressInfo, AutoTuneHistoryColumns> Mapper {
            get {
                var tmp = new ObjectMapper<ChipFragAutoTuneProgressInfo, AutoTuneHistoryColumns>();
                tmp.Add(x => x.Id, x => x.Id);
                tmp.Add(x => x.StartDate, x => x.StartDate);
                tmp.Add(x => x.LastUpdateDate, x => x.LastUpdateDate);
                tmp.Add(x => x.McId, x => x.McId);
                tmp.Add(x => x.ProcessBeginDate, x => x.ProcessBeginDate);
                tmp.Add(x => x.ProcessEndDate, x => x.ProcessEndDate);
                tmp.Add(x => x.WorkPartsNo, x => x.WorkPartsNo);
                tmp.Add(x => x.WorkPartsName, x => x.WorkPartsName);
                tmp.Add(x => x.ProcessName, x => x.ProcessName);
                tmp.Add(x => x.MainPrgNo, x => x.MainPrgNo);
                tmp.Add(x => x.TuneMacroNo, x => x.TuneMacroNo);
                tmp.Add(x => x.FeedUnit, x => x.FeedUnit);
                tmp.Add(x => x.RotationType, x => x.RotationType);
                tmp.Add(x => x.FreqRate, x => x.FreqRate);
                tmp.Add(x => x.PointsPerCycle, x => x.PointsPerCycle);
                // Here the source and target names differ: the source's TuneMacroVarNo1ForEndTune
                // and TuneMacroVarNo2ForEndWait fill TuneMacroVarNo1 and TuneMacroVarNo2.
                tmp.Add(x => x.TuneMacroVarNo1ForEndTune, x => x.TuneMacroVarNo1);
                tmp.Add(x => x.TuneMacroVarNo2ForEndWait, x => x.TuneMacroVarNo2);
                tmp.Add(x => x.TargetAirSwingWidth, x => x.TargetAirSwingWidth);
                tmp.Add(x => x.MeasTriggerNNo, x => x.MeasTriggerNNo);
                tmp.Add(x => x.ProgramNo, x => x.ProgramNo);
                tmp.Add(x => x.BlockNo, x => x.BlockNo);
                tmp.Add(x => x.ProgramNo, x => x.ProgramNo);
                tmp.Add(x => x.BlockNo, x => x.BlockNo);
                tmp.Add(x => x.PrgStartDate, x => x.PrgStartDate);
                tmp.Add(x => x.PrgEndDate, x => x.PrgEndDate);
                tmp.Add(x => x.SrcProgram, x => x.SrcProgram);
                tmp.Add(x => x.DstProgram, x => x.DstProgram);
                tmp.Add(x => x.Axis, x => x.Axis);
                tmp.Add(x => x.ModalF, x => x.ModalF);
                tmp.Add(x => x.ModalS, x => x.ModalS);
                // State feeds StateStr, so mapping State also sets the shown state text.
                tmp.Add(x => x.State, x => x.State);
                tmp.Add(x => x.ErrorContents, x => x.ErrorContents);
                tmp.Add(x => x.StartAmpMultiplier, x => x.StartAmpMultiplier);
                tmp.Add(x => x.CurrentAmpMultiplier, x => x.CurrentAmpMultiplier);
                tmp.Add(x => x.CurrentAirSwingWidth, x => x.CurrentAirSwingWidth);
                // IsOrderedAbort likewise drives the IsOrderedAbortStr text.
                tmp.Add(x => x.IsOrderedAbort, x => x.IsOrderedAbort);
                return tmp;
            }
        }
        /// <summary>
        /// Looks up numbered text in the section named after this class, so renaming the class
        /// changes which resources are found.
        /// </summary>
        static string ResStr(int no) => Program.ResStr.Get(
            nameof(AutoTuneHistoryColumns), no);
    }
}
