/*
 * Five entity classes are mapped to database tables through LINQ to SQL Table and Column
 * attributes, and each column's DbType text gives its SQL type, nullability and default.
 * ExpendablePartsInfo, McAccident and McInspection each have a Validate method and a Copy method
 * built on MemberwiseClone. Validate passes numeric fields through Range objects and puts related
 * values in order. Lists of ids or result strings are stored as one pipe-joined string column and
 * exposed as List properties that parse or join on every access. Computed and transient members
 * carry NonDb, and most also carry IgnoreDataMember, which keeps them out of data-contract
 * serialization.
 */
using Ralvero.Common.Data;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data.SqlClient;
using System.Data.Linq.Mapping;
using System.Runtime.Serialization;
using GalleVio;
using GalleVio.TimeBasedMaintenance;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// Holds one stock record for a part. Cost and the stock counts start at the -1 sentinels
    /// InvalidCost and InvalidStock rather than the column DEFAULT 0, so a fresh instance differs
    /// from a row inserted with column defaults.
    /// </summary>
    [Table(Name = "ExpendablePartsInfos")]
    public class ExpendablePartsInfo
    {
        #region フィールド
        private const string SepPipe = "|";
        /// <summary>
        /// Each new instance gets a fresh GUID in "N" format, 32 hex digits without hyphens, well
        /// inside the 128-character column.
        /// </summary>
        [Column(DbType = "NVarChar(128) NOT NULL DEFAULT ''")]
        public string Id { get; set; } = Guid.NewGuid().ToString("N");
        [Column(DbType = "NVarChar(1024) NOT NULL DEFAULT ''")]
        public string UserId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL DEFAULT ''")]
        public string PartsName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL DEFAULT ''")]
        public string PartsMaker { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL DEFAULT ''")]
        public string PartsNo { get; set; } = "";
        /// <summary>
        /// Cost starts at InvalidCost (-1.0), which lies below CostRange; Validate and the currency
        /// check both compare against that sentinel.
        /// </summary>
        [Column(DbType = "float NOT NULL DEFAULT 0")]
        public double Cost { get; set; } = InvalidCost;
        [Column(DbType = "NVarChar(1024) NOT NULL DEFAULT ''")]
        public string CurrencySymbol { get; set; } = "";
        /// <summary>
        /// Stock and StockShortageThreshold both start at InvalidStock (-1), and Validate checks
        /// each against the same StockRange.
        /// </summary>
        [Column(DbType = "int NOT NULL DEFAULT 0")]
        public int Stock { get; set; } = InvalidStock;
        [Column(DbType = "int NOT NULL DEFAULT 0")]
        public int StockShortageThreshold { get; set; } = InvalidStock;
        [Column(DbType = "NVarChar(256) NOT NULL DEFAULT ''")]
        public string Country { get; set; } = "";
        [Column(DbType = "NVarChar(256) NOT NULL DEFAULT ''")]
        public string Company { get; set; } = "";
        [Column(DbType = "NVarChar(256) NOT NULL DEFAULT ''")]
        public string Factory { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL DEFAULT ''")]
        public string WarehouseName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL DEFAULT ''")]
        public string WarehouseCode { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL DEFAULT ''")]
        public string WarehouseManagerMailAddress { get; set; } = "";
        /// <summary>
        /// Stored form of TargetMcIds: the ids joined with "|", limited by the column to 4000
        /// characters in total.
        /// </summary>
        [Column(DbType = "NVarChar(4000) NOT NULL DEFAULT ''")]
        public string TargetMcIdsStr { get; set; } = "";
        [Column(DbType = "NVarChar(128) NOT NULL DEFAULT ''")]
        public string SpecPdfFileId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL DEFAULT ''")]
        public string SpecPdfFileName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL DEFAULT ''")]
        public string SupplierName { get; set; } = "";
        [Column(DbType = "NVarChar(256) NOT NULL DEFAULT ''")]
        public string SupplierTell { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL DEFAULT ''")]
        public string SupplierMailAddress { get; set; } = "";
        [Column(DbType = "NVarChar(4000) NOT NULL DEFAULT ''")]
        public string ComplementaryMcIdsStr { get; set; } = "";
        /// <summary>
        /// Without an initializer a new instance holds default(DateTimeOffset), not the 2000-01-01
        /// column default, which applies only when an insert omits the column.
        /// </summary>
        [Column(DbType = "datetimeoffset(7) NOT NULL DEFAULT '2000-01-01 00:00:00'")]
        public DateTimeOffset LastEditedDate { get; set; }
        #endregion


        #region プロパティ
        /// <summary>
        /// Each get splits TargetMcIdsStr into a new list, so adding to the returned list stores
        /// nothing; assign the whole list back. Example: "M1|M2" reads as ["M1","M2"].
        /// </summary>
        [NonDb]
        [IgnoreDataMember]
        public List<string> TargetMcIds { get { return ParseStrsFromJoinedByPipe(TargetMcIdsStr); } set { TargetMcIdsStr = JoinedStrsByPipe(value); } }
        /// <summary>
        /// Same pipe round-trip as TargetMcIds; an id that itself contains "|" comes back as two
        /// ids.
        /// </summary>
        [NonDb]
        [IgnoreDataMember]
        public List<string> ComplementaryMcIds { get { return ParseStrsFromJoinedByPipe(ComplementaryMcIdsStr); } set { ComplementaryMcIdsStr = JoinedStrsByPipe(value); } }

        /// <summary>
        /// Because StockRange.Min is 0, the sentinel InvalidStock (-1) also counts as empty stock.
        /// </summary>
        [NonDb]
        [IgnoreDataMember]
        public bool IsEmptyStock { get { return Stock <= StockRange.Min; } }
        /// <summary>
        /// Full means Stock is at or above StockRange.Max, which is 1000000000.
        /// </summary>
        [NonDb]
        [IgnoreDataMember]
        public bool IsFullStock { get { return Stock >= StockRange.Max; } }
        /// <summary>
        /// A new Range is built on every access: 0 to 1000000000 with step 1.
        /// </summary>
        [NonDb]
        [IgnoreDataMember]
        public Range<int> StockRange { get { return new Range<int>(0, 1000000000, 1); } }
        /// <summary>
        /// Cost range is 0.0 to 1000000000.0 with step 0.0001, and InvalidCost lies below it.
        /// </summary>
        [NonDb]
        [IgnoreDataMember]
        public Range<double> CostRange { get { return new Range<double>(0.0, 1000000000.0, 0.0001); } }
        [NonDb]
        [IgnoreDataMember]
        public static double InvalidCost { get { return -1.0; } }
        [NonDb]
        [IgnoreDataMember]
        public static int InvalidStock { get { return -1; } }

        /// <summary>
        /// Reads the ISO 4217 currency code of the current culture's region, for example "JPY" when
        /// the culture is ja-JP.
        /// </summary>
        [NonDb]
        [IgnoreDataMember]
        public static string DefaultCurrencySymbol { get { return new System.Globalization.RegionInfo(System.Globalization.CultureInfo.CurrentCulture.Name).ISOCurrencySymbol; } }
        [NonDb]
        [IgnoreDataMember]
        public static int TargetMcsCountLimit { get { return 50; } }
        /// <summary>
        /// True when a file name is set but the file id is blank. When both are set, this property
        /// and HasNoSpecPdfFile are both false.
        /// </summary>
        [NonDb]
        [IgnoreDataMember]
        public bool HasNewSpecPdfFile { get { return SpecPdfFileId.IsNullOrWhiteSpace() && SpecPdfFileName.IsNullOrWhiteSpace().Not(); } }
        /// <summary>
        /// True only when both the file id and the file name are blank or whitespace.
        /// </summary>
        [NonDb]
        [IgnoreDataMember]
        public bool HasNoSpecPdfFile { get { return SpecPdfFileId.IsNullOrWhiteSpace() && SpecPdfFileName.IsNullOrWhiteSpace(); } }
        #endregion


        #region メソッド
        /// <summary>
        /// Passes Cost and both stock counts through their ranges, each with its sentinel as the
        /// second argument. It fills in a currency only when the cost is valid.
        /// </summary>
        public void Validate()
        {
            // Cost is validated first so that the currency check below sees the returned value,
            // not the raw input.
            Cost = CostRange.ValidateValue(Cost, InvalidCost);
            // Only a blank CurrencySymbol is filled in; an existing symbol is kept. Example: with
            // Cost 12.5, a blank symbol and culture ja-JP, the symbol becomes "JPY" if
            // ValidateValue returns 12.5. A cost equal to InvalidCost leaves the symbol blank.
            if (DoubleMixIn.NearlyEquals(Cost, InvalidCost).Not() && CurrencySymbol.IsNullOrWhiteSpace()) { CurrencySymbol = DefaultCurrencySymbol; }
            Stock = StockRange.ValidateValue(Stock, InvalidStock);
            // The threshold is checked against the same range as Stock itself.
            StockShortageThreshold = StockRange.ValidateValue(StockShortageThreshold, InvalidStock);
        }
        public ExpendablePartsInfo Copy()
        {
            // MemberwiseClone makes a shallow copy. Every member here is a string or a value type,
            // so changing the copy's properties does not change the original.
            return MemberwiseClone() as ExpendablePartsInfo;
        }
        public bool IsSameUser(string userId)
        {
            // Compares ignoring case through ToUpper under the current culture, so "abc" matches
            // "ABC". A null userId or a null UserId throws NullReferenceException.
            return UserId.ToUpper() == userId.ToUpper();
        }
        private static List<string> ParseStrsFromJoinedByPipe(string str)
        {
            // Split keeps empty entries, so "A||B" gives ["A","","B"].
            if (!str.IsNullOrWhiteSpace()) { return str.Split("|".ToArray()).ToList(); }
            // Null, empty or whitespace-only input gives a new empty list.
            return new List<string>();
        }
        private static string JoinedStrsByPipe(IEnumerable<string> strs)
        {
            // A null sequence is joined as an empty list rather than failing.
            return (strs ?? new List<string>()).JoinStr("|");
        }
        #endregion
    }

    /// <summary>
    /// One breakdown record for a machine. Type is fixed to BrokenFix, and the three Has flags come
    /// from SetHasDocuments rather than from the table.
    /// </summary>
    [Table(Name = "McAccidents")]
    public class McAccident
    {
        #region フィールド
        [Column(DbType = "NVarChar(128) NOT NULL DEFAULT ''")]
        public string Id { get; set; } = Guid.NewGuid().ToString("N");
        [Column(DbType = "NVarChar(128) NOT NULL DEFAULT ''")]
        public string McId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL DEFAULT ''")]
        public string McPartsName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL DEFAULT ''")]
        public string McPartsMaker { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL DEFAULT ''")]
        public string McPartsNo { get; set; } = "";
        [Column(DbType = "DateTime2 NOT NULL DEFAULT '2000-01-01 00:00:00'")]
        public DateTime OccuredDate { get; set; }
        /// <summary>
        /// Enums such as ImpactLevel and State are stored as int columns.
        /// </summary>
        [Column(DbType = "int NOT NULL DEFAULT 0")]
        public ImpactLevel ImpactLevel { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL DEFAULT ''")]
        public string MaintenanceName { get; set; } = "";
        [Column(DbType = "NVarChar(4000) NOT NULL DEFAULT ''")]
        public string Content { get; set; } = "";
        [Column(DbType = "int NOT NULL DEFAULT 0")]
        public McAccidentStatus.McAccidentState State { get; set; } = McAccidentStatus.McAccidentState.NotEdited;
        [Column(DbType = "NVarChar(1024) NOT NULL DEFAULT ''")]
        public string MaintenanceStaffMailAddress { get; set; } = "";
        [Column(DbType = "DateTime2 NOT NULL DEFAULT '2000-01-01 00:00:00'")]
        public DateTime StartDate { get; set; }
        [Column(DbType = "DateTime2 NOT NULL DEFAULT '2000-01-01 00:00:00'")]
        public DateTime EndDate { get; set; }
        [Column(DbType = "float NOT NULL DEFAULT 0")]
        public double PlannedManHours { get; set; }
        [Column(DbType = "float NOT NULL DEFAULT 0")]
        public double ActualManHours { get; set; }
        /// <summary>
        /// Money starts at int.MinValue, outside MoneyRange, while InvalidMoney is -1.0. Validate
        /// passes Money through MoneyRange with InvalidMoney as the second argument.
        /// </summary>
        [Column(DbType = "float NOT NULL DEFAULT 0")]
        public double Money { get; set; } = int.MinValue;
        [Column(DbType = "NVarChar(1024) NOT NULL DEFAULT ''")]
        public string CurrencySymbol { get; set; } = "";
        [Column(DbType = "NVarChar(4000) NOT NULL DEFAULT ''")]
        public string Remarks { get; set; } = "";
        [Column(DbType = "NVarChar(4000) NOT NULL DEFAULT ''")]
        public string JudgmentCriteria { get; set; } = "";
        [Column(DbType = "NVarChar(4000) NOT NULL DEFAULT ''")]
        public string Causes { get; set; } = "";
        [Column(DbType = "NVarChar(4000) NOT NULL DEFAULT ''")]
        public string TreatmentDetails { get; set; } = "";
        [Column(DbType = "NVarChar(4000) NOT NULL DEFAULT ''")]
        public string RecurrencePreventions { get; set; } = "";
        [Column(DbType = "NVarChar(4000) NOT NULL DEFAULT ''")]
        public string InspectionItemsAndResults { get; set; } = "";
        [Column(DbType = "NVarChar(4000) NOT NULL DEFAULT ''")]
        public string NumericalData { get; set; } = "";
        [Column(DbType = "int NOT NULL DEFAULT 0")]
        public McAccidentStatus.WorkClassification WorkClassification { get; set; }
        [Column(DbType = "int NOT NULL DEFAULT 0")]
        public McAccidentStatus.McMaintenanceClassification McMaintenanceClassification { get; set; }
        [Column(DbType = "int NOT NULL DEFAULT 0")]
        public McAccidentStatus.CauseClassification CauseClassification { get; set; }
        /// <summary>
        /// Transient flags, set only by SetHasDocuments.
        /// </summary>
        [NonDb]
        [IgnoreDataMember]
        public bool HasManuals { get; set; }
        [NonDb]
        [IgnoreDataMember]
        public bool HasQuotations { get; set; }
        [NonDb]
        [IgnoreDataMember]
        public bool HasReports { get; set; }
        #endregion


        #region プロパティ
        [NonDb]
        [IgnoreDataMember]
        public McMaintenanceType Type { get { return McMaintenanceType.BrokenFix; } }
        /// <summary>
        /// Runs from 0 to the TotalHours of 31.Day(), which is 744 for 31 whole days, with step
        /// 0.01. Both planned and actual hours use it.
        /// </summary>
        [NonDb]
        [IgnoreDataMember]
        public Range<double> ManHoursRange { get { return new Range<double>(0.0, 31.Day().TotalHours, 0.01); } }
        [NonDb]
        [IgnoreDataMember]
        public Range<double> MoneyRange { get { return new Range<double>(0.0, 1000000000.0, 0.0001); } }
        /// <summary>
        /// Sentinel for an unset amount; the currency check in Validate compares against it.
        /// </summary>
        [NonDb]
        [IgnoreDataMember]
        public double InvalidMoney { get { return -1.0; } }

        [NonDb]
        [IgnoreDataMember]
        public static string DefaultCurrencySymbol { get { return new System.Globalization.RegionInfo(System.Globalization.CultureInfo.CurrentCulture.Name).ISOCurrencySymbol; } }
        #endregion


        #region メソッド
        /// <summary>
        /// Passes hours and money through their ranges, sets a default currency for a valid amount,
        /// and then links the dates in order.
        /// </summary>
        public void Validate()
        {
            // The hours get no sentinel argument, unlike Money.
            PlannedManHours = ManHoursRange.ValidateValue(PlannedManHours);
            ActualManHours = ManHoursRange.ValidateValue(ActualManHours);
            Money = MoneyRange.ValidateValue(Money, InvalidMoney);
            // Same rule as for Cost in ExpendablePartsInfo: only a blank symbol on a valid amount
            // is filled.
            if (DoubleMixIn.NearlyEquals(Money, InvalidMoney).Not() && CurrencySymbol.IsNullOrWhiteSpace()) { CurrencySymbol = DefaultCurrencySymbol; }
            // StartDate goes through ToOver with OccuredDate first, and EndDate then uses that
            // result, so the chain runs OccuredDate, StartDate, EndDate. A default date on either
            // side skips its link. Swapping the two lines would compare EndDate with the
            // unadjusted StartDate.
            if (OccuredDate.IsDefault().Not() && StartDate.IsDefault().Not()) { StartDate = StartDate.ToOver(OccuredDate); }
            if (StartDate.IsDefault().Not() && EndDate.IsDefault().Not()) { EndDate = EndDate.ToOver(StartDate); }
        }
        public McAccident Copy()
        {
            // A shallow copy; the Has flags are copied along with the columns.
            return MemberwiseClone() as McAccident;
        }
        public void SetHasDocuments(List<McAccidentDocumentInfo> documents)
        {
            // A null list leaves all three flags as they were, while an empty list sets all three
            // to false.
            if (documents == null) { return; }
            HasManuals = documents.Any(x => x.Type == McMaintenanceDocumentType.Manual);
            HasQuotations = documents.Any(x => x.Type == McMaintenanceDocumentType.Quotation);
            HasReports = documents.Any(x => x.Type == McMaintenanceDocumentType.Report);
        }
        #endregion
    }
    /// <summary>
    /// One inspection of a machine. Its type decides whether it counts as scheduled, and Copy gives
    /// the clone its own list of reports.
    /// </summary>
    [Table(Name = "McInspections")]
    public class McInspection
    {
        #region フィールド
        private const string SepPipe = "|";
        [Column(DbType = "NVarChar(128) NOT NULL DEFAULT ''")]
        public string Id { get; set; } = Guid.NewGuid().ToString("N");
        [Column(DbType = "NVarChar(128) NOT NULL DEFAULT ''")]
        public string McId { get; set; } = "";
        [Column(DbType = "NVarChar(128) NOT NULL DEFAULT ''")]
        public string MaintenanceId { get; set; } = "";
        [Column(DbType = "int NOT NULL DEFAULT 0")]
        public McMaintenanceType Type { get; set; }
        [Column(DbType = "DateTime2 NOT NULL DEFAULT '2000-01-01 00:00:00'")]
        public DateTime ScheduledDate { get; set; }
        [Column(DbType = "int NOT NULL DEFAULT 0")]
        public McInspectionState State { get; set; }
        [Column(DbType = "int NOT NULL DEFAULT 0")]
        public McInspectionResultType Result { get; set; }
        [Column(DbType = "DateTime2 NOT NULL DEFAULT '2000-01-01 00:00:00'")]
        public DateTime StartDate { get; set; }
        [Column(DbType = "DateTime2 NOT NULL DEFAULT '2000-01-01 00:00:00'")]
        public DateTime EndDate { get; set; }
        [Column(DbType = "float NOT NULL DEFAULT 0")]
        public double ActualManHours { get; set; }
        /// <summary>
        /// Stored form of ConfirmItemResultStrs, pipe-joined and limited to 1280 characters.
        /// </summary>
        [Column(DbType = "NVarChar(1280) NOT NULL DEFAULT ''")]
        public string ConfirmItemResultStrsJoined { get; set; } = "";
        [Column(DbType = "NVarChar(4000) NOT NULL DEFAULT ''")]
        public string Remarks { get; set; } = "";
        /// <summary>
        /// Marked NonDb but without IgnoreDataMember, so unlike the computed properties it stays
        /// visible to data-contract serialization.
        /// </summary>
        [NonDb]
        public List<McInspectionReportInfo> ReportInfos { get; set; } = new List<McInspectionReportInfo>();
        #endregion


        #region プロパティ
        /// <summary>
        /// Only TimeBased counts as scheduled; every other McMaintenanceType gives false.
        /// </summary>
        [NonDb]
        [IgnoreDataMember]
        public bool IsScheduled { get { return Type == McMaintenanceType.TimeBased; } }
        /// <summary>
        /// Same pipe round-trip as in ExpendablePartsInfo: a new list on each get, and the whole
        /// list is stored on set.
        /// </summary>
        [NonDb]
        [IgnoreDataMember]
        public List<string> ConfirmItemResultStrs { get { return ParseStrsFromJoinedByPipe(ConfirmItemResultStrsJoined); } set { ConfirmItemResultStrsJoined = JoinedStrsByPipe(value); } }
        [NonDb]
        [IgnoreDataMember]
        public Range<double> ActualManHoursRange { get { return new Range<double>(0.0, 31.Day().TotalHours, 0.01); } }
        #endregion


        #region メソッド
        public void Validate()
        {
            ActualManHours = ActualManHoursRange.ValidateValue(ActualManHours);
            // Only EndDate is checked for the default value here; StartDate is passed to ToOver
            // even when it is default.
            if (EndDate.IsDefault().Not()) { EndDate = EndDate.ToOver(StartDate); }
        }
        public McInspection Copy()
        {
            var c = MemberwiseClone() as McInspection;
            // The clone gets its own list, so adding or removing reports does not touch the
            // original, but the report objects themselves are still shared.
            c.ReportInfos = new List<McInspectionReportInfo>(ReportInfos);
            return c;
        }
        private static List<string> ParseStrsFromJoinedByPipe(string str)
        {
            // Uses SepPipe as a char array; blank or whitespace-only text gives an empty list.
            if (!str.IsNullOrWhiteSpace()) { return str.Split(SepPipe.ToArray()).ToList(); }
            return new List<string>();
        }
        private static string JoinedStrsByPipe(IEnumerable<string> strs)
        {
            return (strs ?? new List<string>()).JoinStr(SepPipe);
        }
        #endregion
    }
   
    /// <summary>
    /// Document metadata for an accident, linked by McId and MaintenanceId. Type has no
    /// initializer, so it starts at the enum's zero value.
    /// </summary>
    [Table(Name = "McAccidentDocumentInfos")]
    public class McAccidentDocumentInfo : McMaintenanceDocumentInfoBase
    {
        #region フィールド
        /// <summary>
        /// The default id comes from CreateNewId, a 32-hex-digit GUID string.
        /// </summary>
        [Column(DbType = "NVarChar(128) NOT NULL DEFAULT ''")]
        public override string Id { get; set; } = CreateNewId();
        [Column(DbType = "NVarChar(128) NOT NULL DEFAULT ''")]
        public string McId { get; set; } = "";
        [Column(DbType = "NVarChar(128) NOT NULL DEFAULT ''")]
        public string MaintenanceId { get; set; } = "";
        [Column(DbType = "NVarChar(128) NOT NULL DEFAULT ''")]
        public override string Title { get; set; } = "";
        [Column(DbType = "int NOT NULL DEFAULT 0")]
        public override McMaintenanceDocumentType Type { get; set; }
        [Column(DbType = "NVarChar(128) NOT NULL DEFAULT ''")]
        public override string CreaterId { get; set; } = "";
        [Column(DbType = "NVarChar(128) NOT NULL DEFAULT ''")]
        public override string CreaterName { get; set; } = "";
        [Column(DbType = "datetimeoffset(7) NOT NULL DEFAULT '2000-01-01 00:00:00'")]
        public override DateTimeOffset CreatedDate { get; set; }
        [Column(DbType = "float NOT NULL DEFAULT 0")]
        public override double FileSize { get; set; }
        #endregion
        #region メソッド
        /// <summary>
        /// Public and static, so other code can make an id in the same format without an instance.
        /// </summary>
        public static string CreateNewId() { return Guid.NewGuid().ToString("N"); }
        #endregion
    }
    /// <summary>
    /// Report metadata for an inspection, held in McInspection.ReportInfos. Unlike
    /// McAccidentDocumentInfo, it also carries InspectionId.
    /// </summary>
    [Table(Name = "McInspectionReportInfos")]
    public class McInspectionReportInfo : McMaintenanceDocumentInfoBase
    {
        #region フィールド
        [Column(DbType = "NVarChar(128) NOT NULL DEFAULT ''")]
        public override string Id { get; set; } = Guid.NewGuid().ToString("N");
        [Column(DbType = "NVarChar(128) NOT NULL DEFAULT ''")]
        public string McId { get; set; } = "";
        [Column(DbType = "NVarChar(128) NOT NULL DEFAULT ''")]
        public string MaintenanceId { get; set; } = "";
        [Column(DbType = "NVarChar(128) NOT NULL DEFAULT ''")]
        public string InspectionId { get; set; } = "";
        /// <summary>
        /// New reports default to Report, whereas McAccidentDocumentInfo leaves Type at zero.
        /// </summary>
        [Column(DbType = "int NOT NULL DEFAULT 0")]
        public override McMaintenanceDocumentType Type { get; set; } = McMaintenanceDocumentType.Report;
        [Column(DbType = "NVarChar(128) NOT NULL DEFAULT ''")]
        public override string Title { get; set; } = "";
        [Column(DbType = "NVarChar(128) NOT NULL DEFAULT ''")]
        public override string CreaterId { get; set; } = "";
        [Column(DbType = "NVarChar(128) NOT NULL DEFAULT ''")]
        public override string CreaterName { get; set; } = "";
        [Column(DbType = "datetimeoffset(7) NOT NULL DEFAULT '2000-01-01 00:00:00'")]
        public override DateTimeOffset CreatedDate { get; set; }
        [Column(DbType = "float NOT NULL DEFAULT 0")]
        public override double FileSize { get; set; }
        #endregion
    }
}
