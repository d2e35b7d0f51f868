/*
 * Defines one row of the CuttingCondition2 table for LINQ to SQL, and doubles as an IMessageData
 * message whose type is always CuttingCondition. Only members with a Column attribute map to the
 * table. Members marked NonDb, and AutoToolLength, have no Column attribute and are derived,
 * helper or in-memory values. The flat St* and Standard* columns are exposed together as one
 * StandardCuttingCondition object that is rebuilt on every get and unpacked on every set.
 * ModalGCodeList is a list view over the comma-joined ModalGCodeStr. Aggregate builds a new merged
 * record from a base record and a list: CopyFrom runs first, then the shared
 * ICuttingConditionMixIn merge, then the AutoToolLength and ProcessingDirection fix-ups.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.Linq.Mapping;
using System.Linq;
using Ralvero.Common.Data;
using GalleVio.Enums;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// Azureにアップロードするデータ(切削条件)
    /// </summary>
    [Table(Name = "CuttingCondition2")]
    public  class CuttingCondition2 : IMessageData, ICuttingCondition
    {
        /// <summary>
        /// The body is empty, so a new instance gets only the property initializers: empty strings,
        /// the -1 and 2000-01-01 sentinels, and a fresh GuId.
        /// </summary>
        public CuttingCondition2()
        { }

        /// <summary>
        /// This is a fixed value with no setter and no Column attribute, so it is neither stored
        /// nor restored. It tells message handling what kind of payload this is.
        /// </summary>
        [NonDb]
        public MessageType MessageType { get { return MessageType.CuttingCondition; } }

        #region ICuttingCondition Members

        /// <summary>
        /// This and the other location and equipment strings start as "" rather than null, so a
        /// freshly built record already satisfies their NOT NULL columns.
        /// </summary>
        [Column(Name = "McId", DbType = "NVarChar(50) NOT NULL")]
        public string McId{get;set;} = "";

        [Column(Name = "Country", DbType = "NVarChar(50) NOT NULL")]
        public string Country{get;set;} = "";

        [Column(Name = "Company", DbType = "NVarChar(50) NOT NULL")]
        public string Company{get;set;} = "";

        [Column(Name = "Factory", DbType = "NVarChar(50) NOT NULL")]
        public string Factory{get;set;} = "";

        [Column(Name = "Building", DbType = "NVarChar(50) NOT NULL")]
        public string Building{get;set;} = "";

        [Column(Name = "LineName", DbType = "NVarChar(50) NOT NULL")]
        public string LineName{get;set;} = "";

        [Column(Name = "EquipmentName", DbType = "NVarChar(50) NOT NULL")]
        public string EquipmentName{get;set;} = "";

        [Column(Name = "EquipmentType", DbType = "NVarChar(50) NOT NULL")]
        public string EquipmentType{get;set;} = "";

        [Column(Name = "NCUnit", DbType = "NVarChar(50) NOT NULL")]
        public string NCUnit{get;set;} = "";

        /// <summary>9697で計測した主軸回転速度</summary>
        [Column(Name = "G9697", DbType = "NVarChar(30)")]
        public string G9697
        {
            // The speed is kept as text in an NVarChar(30) column, not as a number, and starts as
            // "" rather than null.
            get;
            set;
        } = "";

        /// <summary>9495で計測した主軸回転速度</summary>
        [Column(Name = "G9495", DbType = "NVarChar(30)")]
        public string G9495
        {
            get;
            set;
        } = "";

        /// <summary>
        /// Nullable doubles map to nullable Float columns, so null means the value was never set,
        /// and a zero is a real measurement.
        /// </summary>
        [Column(Name = "MaxAxisRev", DbType = "Float")]
        public double? MaxAxisRev { get; set; }

        [Column(Name = "MaxFeedRate", DbType = "Float")]
        public double? MaxFeedRate { get; set; }

        [Column(Name = "ToolAxisRev", DbType = "Float")]
        public double? ToolAxisRev { get; set; }

        [Column(Name = "WorkAxisRev", DbType = "Float")]
        public double? WorkAxisRev { get; set; }

        [Column(Name = "CutRate", DbType = "Float")]
        public double? CutRate { get; set; }

        [Column(Name = "FeedRate", DbType = "Float")]
        public double? FeedRate { get; set; }

        [Column(Name = "RoundFeedRate", DbType = "Float")]
        public double? RoundFeedRate { get; set; }

        [Column(Name = "CutterFeedRate", DbType = "Float")]
        public double? CutterFeedRate { get; set; }

        /// <summary>
        /// The three states map to the nullable Bit column: null is unknown, false is absent and
        /// true is present.
        /// </summary>
        [Column(Name = "LubricationPresence", DbType = "Bit")]
        public bool? LubricationPresence { get; set; }

        [Column(Name = "AverageResistance", DbType = "Float")]
        public double? AverageResistance { get; set; }

        /// <summary>
        /// The attribute string starts as the text "-1", not as empty or null.
        /// </summary>
        [Column(Name = "DataAttributeStr", DbType = "NVarChar(1000)")]
        public string DataAttributeStr { get; set; } = "-1";

        [Column(Name = "MainPrgName", DbType = "NVarChar(100)")]
        public string MainPrgName { get; set; }

        [Column(Name = "SubPrgName", DbType = "NVarChar(100)")]
        public string SubPrgName { get; set; }

        [Column(Name = "ProcessName", DbType = "NVarChar(100)")]
        public string ProcessName { get; set; }

        [Column(Name = "PrgRow", DbType = "Int")]
        public int? PrgRow { get; set; }

        [Column(Name = "ProcessingDiameterMax", DbType = "Float")]
        public double? ProcessingDiameterMax { get; set; }

        [Column(Name = "ProcessingDiameterMin", DbType = "Float")]
        public double? ProcessingDiameterMin { get; set; }

        /// <summary> 切削距離</summary>
        [Column(Name = "CuttingLength", DbType = "Float")]
        public double? CuttingLength { get; set; }

        [Column(Name = "FeedOverride", DbType = "Float")]
        public double? FeedOverride { get; set; }

        [Column(Name = "MainAxisOverride", DbType = "Float")]
        public double? MainAxisOverride { get; set; }

        [Column(Name = "CutTime", DbType = "Float")]
        public double? CutTime { get; set; }

        [Column(Name = "CutLength", DbType = "Float")]
        public double? CutLength { get; set; }

        [Column(Name = "Material", DbType = "NVarChar(100)")]
        public string Material { get; set; }

        [Column(Name = "HeatTreatmentSymbol", DbType = "NVarChar(100)")]
        public string HeatTreatmentSymbol { get; set; }

        [Column(Name = "WorkPartsName", DbType = "NVarChar(100)")]
        public string WorkPartsName { get; set; }

        [Column(Name = "WorkPartsNo", DbType = "NVarChar(100)")]
        public string WorkPartsNo { get; set; }

        [Column(Name = "ToolNo", DbType = "NVarChar(200)")]
        public string ToolNo { get; set; }

        [Column(Name = "ToolName", DbType = "NVarChar(100)")]
        public string ToolName { get; set; }

        /// <summary>
        /// This is a non-nullable int, so it always has a value when saved. The column definition
        /// also gives the database a default of -1 for rows inserted without it.
        /// </summary>
        [Column(Name = "ToolCategory", DbType = "Int not null default -1")]
        public int ToolCategory { get; set; }

        [Column(Name = "ToolSubcategory", DbType = "Int not null default -1")]
        public int ToolSubcategory { get; set; }

        [Column(Name = "CutterCount", DbType = "int")]
        public int? CutterCount { get; set; }

        [Column(Name = "ToolDiameter", DbType = "Float")]
        public double? ToolDiameter { get; set; }

        [Column(Name = "SetLength", DbType = "Float")]
        public double? SetLength { get; set; }

        [Column(Name = "ToolChipMaker", DbType = "Int not null default -1")]
        public int ToolChipMaker { get; set; }

        [Column(Name = "ToolModelNo", DbType = "NVarChar(100)")]
        public string ToolModelNo { get; set; }

        [Column(Name = "ToolSubstrate", DbType = "Int not null default -1")]
        public int ToolSubstrate { get; set; }

        [Column(Name = "CuttingRoughness", DbType = "int")]
        public int? CuttingRoughness { get; set; }

        [Column(Name = "NoseR", DbType = "float")]
        public double? NoseR { get; set; }

        [Column(Name = "CutterHeadType", DbType = "int")]
        public int? CutterHeadType { get; set; }

        [Column(Name = "AngleHeadEnabled", DbType = "bit not null default 0")]
        public bool AngleHeadEnabled { get; set; }

        [Column(Name = "SetLengthPerDia", DbType = "Float")]
        public double? SetLengthPerDia { get; set; }

        [Column(Name = "LifeTime", DbType = "Float")]
        public double? LifeTime { get; set; }

        [Column(Name = "LifeCount", DbType = "int")]
        public int? LifeCount { get; set; }

        [Column(Name = "CutterHeadMaker", DbType = "Int not null default -1")]
        public int CutterHeadMaker { get; set; }

        [Column(Name = "CutterHeadModelNo", DbType = "NVarChar(100)")]
        public string CutterHeadModelNo { get; set; }

        [Column(Name = "HolderModelNo", DbType = "NVarChar(100)")]
        public string HolderModelNo { get; set; }

        [Column(Name = "ArborModelNo", DbType = "NVarChar(100)")]
        public string ArborModelNo { get; set; }

        [Column(Name = "ConnectionArborDia", DbType = "Float")]
        public double ConnectionArborDia { get; set; }

        /// <summary>
        /// Being a non-nullable DateTime, an unset value is DateTime.MinValue. The datetime2 column
        /// type can store that year, while SQL datetime could not.
        /// </summary>
        [Column(Name = "UpdateDate", DbType = "datetime2")]
        public DateTime UpdateDate { get; set; }

        [Column(Name = "ProcessBeginDate", DbType = "datetime2")]
        public DateTime ProcessBeginDate { get; set; }

        [Column(Name = "WorkId", DbType = "NVarChar(100)")]
        public string WorkId { get; set; }

        [Column(Name = "ToolId", DbType = "NVarChar(100)")]
        public string ToolId { get; set; }

        #endregion

        #region 計測値
        /// <summary>
        /// (C波)実績値の主軸回転速度
        /// </summary>
        [Column(Name = "MeasWorkRev", DbType = "float")]
        public double? MeasWorkRev { get; set; } = null;

        /// <summary>実績値の工具回転速度(C波)</summary>
        [Column(Name = "MeasToolRev", DbType = "float")]
        public double? MeasToolRev { get; set; } = null;

        /// <summary>実績値の回転あたりの除去率</summary>
        [Column(Name = "MeasCutRate", DbType = "float")]
        public double? MeasCutRate { get; set; }

        /// <summary>実績値の送り速度(C波)</summary>
        [Column(Name = "MeasFeedRate", DbType = "float")]
        public double? MeasFeedRate { get; set; }

        /// <summary>実績値の１回転あたりの送り量</summary>
        [Column(Name = "MeasRoundFeedRate", DbType = "float")]
        public double? MeasRoundFeedRate { get; set; }

        /// <summary>実績値の刃数あたりの送り量</summary>
        [Column(Name = "MeasCutterFeedRate", DbType = "float")]
        public double? MeasCutterFeedRate { get; set; }

        /// <summary>Modal S value</summary>
        [Column(Name = "ModalS", DbType = "float")]
        public double? ModalS { set; get; }

        /// <summary>S command pre-specified in meter per min or meter per rev</summary>
        [Column(Name = "SRpm", DbType = "float")]
        public double? SRpm { set; get; }

        [Column(Name = "SMPerMin", DbType = "float")]
        public double? SMPerMin { set; get; }

        [Column(Name = "ModalF", DbType = "float")]
        public double? ModalF { set; get; }

        [Column(Name = "FMmMin", DbType = "float")]
        public double? FMmMin { set; get; }

        [Column(Name = "FMmRev", DbType = "float")]
        public double? FMmRev { set; get; }

        /// <summary>平均衝撃ポテンシャル</summary>
        [Column(Name = "ImpPotential", DbType = "float NOT NULL default 0")]
        public double ImpPotential { set; get; }
        #endregion

        #region 標準切削条件
        #region 計算用
        /// <summary>ガイドライン算出に使用した標準切削条件：切削速度(m/min)</summary>
        [Column(Name = "StandardCutSpeed", DbType = "float NOT NULL default -1")]
        public double StandardCutSpeed { get; set; } = -1;

        /// <summary>ガイドライン算出に使用した標準切削条件：刃数あたりの送り量(mm/rev)</summary>
        [Column(Name = "StandardFeedPerRev", DbType = "float NOT NULL default -1")]
        public double StandardFeedPerRev { get; set; } = -1;

        /// <summary>ガイドライン算出に使用した標準切削条件：刃数あたりの送り量(mm/t)</summary>
        [Column(Name = "StandardFeedPerCutter", DbType = "float NOT NULL default -1")]
        public double StandardFeedPerCutter { get; set; } = -1;

        /// <summary>ガイドライン算出に使用した標準切削条件：送り速度(mm/min)</summary>
        [Column(Name = "StandardFeedRate", DbType = "float NOT NULL default -1")]
        public double StandardFeedRate { get; set; } = -1;

        /// <summary>ガイドライン算出に使用した標準切削条件：回転数(rpm)</summary>
        [Column(Name = "StandardRpm", DbType = "float NOT NULL default -1")]
        public double StandardRpm { get; set; } = -1;

        /// <summary>ガイドライン手持ち加工条件の識別子</summary>
        [Column(Name = "GuId", DbType = "NVarChar(100) NOT NULL")]
        public string GuId { get; set; } = Guid.NewGuid().ToString();

        /// <summary>ガイドライン作成者</summary>
        [Column(Name = "StandardCCCreator", DbType = "NVarChar(100) NOT NULL default ''")]
        public string StandardCCCreator { get; set; } = "";

        /// <summary>工具長さ(自動計算を有効にないた場合は-1)</summary>        
        [Column(Name = "CalcToolLength", DbType = "Float not null Default -1")]
        [DefaultValue(-1d)]
        public double CalcToolLength { get; set; } = -1;

        /// <summary>
        /// The St* integer fields use -1 both as the C# initial value and as the column default, so
        /// an unset standard condition reads the same in memory and in the table.
        /// </summary>
        [Column(Name = "StToolCategory", DbType = "Int not null default -1")]
        public int StToolCategory { get; set; } = -1;

        [Column(Name = "StToolSubcategory", DbType = "Int not null default -1")]
        public int StToolSubcategory { get; set; } = -1;

        [Column(Name = "StWorkMaterial", DbType = "Int not null default -1")]
        public int StWorkMaterial { get; set; } = -1;

        [Column(Name = "StCuttingRoughness", DbType = "int not null default -1")]
        public int StCuttingRoughness { get; set; } = -1;

        /// <summary>
        /// The property is hidden from XmlSerializer. XML round-trips go through
        /// StandardCCCreateDateForXml, which is written under this same element name.
        /// </summary>
        [Column(Name = "StandardCCCreateDate", DbType = ("datetimeoffset(7) NOT NULL DEFAULT '2000-01-01 00:00:00'"))]
        [XmlIgnore]
        public DateTimeOffset StandardCCCreateDate { get; set; } = new DateTimeOffset(2000, 1, 1, 0, 0, 0, TimeSpan.Zero);

        [Column(Name = "StToolChipMaker", DbType = "Int not null default -1")]
        public int StToolChipMaker { get; set; } = -1;

        /// <summary> 型番</summary>
        [Column(Name = "StToolModelNo", DbType = "NVarChar(200) not null default ''")]
        public string StToolModelNo { get; set; } = "";

        /// <summary> 工具名称</summary>
        [Column(Name = "StToolName", DbType = "NVarChar(200) not null default ''")]
        public string StToolName { get; set; } = "";

        /// <summary>カッターヘッドメーカ</summary>
        [Column(Name = "StCutterHeadMaker", DbType = "Int not null default -1")]
        public int StCutterHeadMaker { get; set; } = -1;

        /// <summary>カッターヘッド型番</summary>
        [Column(Name = "StCutterHeadModelNo", DbType = "NVarChar(100) not null default ''")]
        public string StCutterHeadModelNo { get; set; } = "";

        /// <summary> 工具素材</summary>
        [Column(Name = "StToolSubstrate", DbType = "Int not null default -1")]
        public int StToolSubstrate { get; set; } = -1;
        #endregion

        #region 管理用

        /// <summary>
        /// 最小刃径
        /// </summary>
        [Column(Name = "StToolDiaMin", DbType = "float not null default 0")]
        public double StToolDiaMin { get; set; }

        /// <summary>
        /// 最大刃径
        /// </summary>
        [Column(Name = "StToolDiaMax", DbType = "float not null default 0")]
        public double StToolDiaMax { get; set; }

        [Column(Name = "StLength_DiaMax", DbType = "float not null default -1")]
        public double StLength_DiaMax { get; set; } = -1;

        /// <summary>
        /// This is the string form used only for XML. It has no Column attribute, so only the
        /// DateTimeOffset property above is stored in the database.
        /// </summary>
        [XmlElement("StandardCCCreateDate")]
        [NonDb]
        public string StandardCCCreateDateForXml
        {
            // The "o" round-trip format keeps the offset and the full fractional seconds, so
            // parsing it back gives the same instant.
            get { return StandardCCCreateDate.ToString("o"); }
            set
            {
                DateTimeOffset dto;
                // Any text that will not parse becomes DateTimeOffset.MinValue, not the 2000-01-01
                // initial value, so a bad XML value can be told apart from a never-set one.
                if (!DateTimeOffset.TryParse(value, out dto))
                {
                    dto = DateTimeOffset.MinValue;
                }
                StandardCCCreateDate = dto;
            }
        }

        /// <summary>
        /// Unlike most St* integers, this one starts at 0 in C# and in its column default, not at
        /// -1.
        /// </summary>
        [Column(Name = "StCutterHeadType", DbType = "int not null default 0")]
        public int StCutterHeadType { get; set; }
        #endregion
        #endregion

        #region 開発用

        /// <summary> 潜在 エアカット率(%)</summary>
        [Column(Name = "PotentialAirCut", DbType = "float not null default 0")]
        public double PotentialAirCut { get; set; }

        /// <summary>切削終了時の工具切削力(N)</summary>
        [Column(Name = "ToolCutForceWhenEnd", DbType = "float not null default 0")]
        public double ToolCutForceWhenEnd { get; set; }

        /// <summary>切削終了時の工具切削力</summary>
        [Column(Name = "ToolCutForceDistWhenEnd", DbType = "float not null default 0")]
        public double ToolCutForceDistWhenEnd { get; set; }

        /// <summary>実切削時間 Sec</summary>
        [Column(DbType = "float not null default 0")]
        public double RealCutTime { get; set; }

        [Column(Name = "ToolIsHNo", DbType = "Bit not null default 0")]
        public bool ToolIsHNo { get; set; }

        [Column(Name = "SumCutForceDist", DbType = "float not null default 0")]
        public double SumCutForceDist { get; set; }

        /// <summary>被削材自由面積係数　:</summary>
        [Column(Name = "CutMarginEstValueAve", DbType = "float not null default -1")]
        public double CutMarginEstValueAve { get; set; } = -1;

        /// <summary>切削評価　切くず排出性の評価値</summary>
        [Column(Name = "ChipDischargeEstValueSum", DbType = "float not null default -1")]
        public double ChipDischargeEstValueSum { get; set; } = -1;

        /// <summary>加工方式</summary>
        [Column(Name = "EstProcessingMethod", DbType = "int not null default 0")]
        public ProcessingMethodType EstProcessingMethod { get; set; }

        /// <summary>加工方向</summary>
        [Column(Name = "ProcessingDirection", DbType = "int not null default 0")]
        public ProcessingDirectionType ProcessingDirection { get; set; }

        /// <summary>
        /// This is the stored form behind ModalGCodeList. It holds a comma-separated code list with
        /// a trailing comma, or "" when there are no codes.
        /// </summary>
        [Column(Name = "ModalGCodeStr", DbType = "NVarChar(2000) not null default ''")]
        public string ModalGCodeStr { get; set; } = "";

        /// <summary>
        /// Each get builds a new list. Adding to or removing from the returned list does not change
        /// ModalGCodeStr, so a change must be written back by assigning a list.
        /// </summary>
        [NonDb]
        public List<string> ModalGCodeList
        {
            get
            {
                if (!ModalGCodeStr.IsNullOrEmpty())
                {
                    // RemoveEmptyEntries drops the empty piece after the trailing comma and any
                    // doubled commas. For example, "G01,G17," gives ["G01","G17"].
                    return ModalGCodeStr.Split(new[] { "," }, StringSplitOptions.RemoveEmptyEntries).ToList();
                }

                return new List<string>();
            }
            set
            {
                // An empty list stores "", and a non-empty list is joined with ",". For example,
                // ["G01","G17"] becomes "G01,G17" before the trailing comma is added.
                var s = value.IsNullOrEmpty() ? "" : value.JoinStr(",");
                if (!s.IsNullOrEmpty())
                {
                    // The trailing comma goes on only when something was joined, so an empty list
                    // stays "" and matches the column default.
                    s += ",";
                }
                ModalGCodeStr = s;
            }
        }

        [Column(Name = "MainAxisOverrideChangeCount", DbType = "int not null default -1")]
        public int MainAxisOverrideChangeCount { get; set; } = -1;

        #endregion

        /// <summary> 工具自動計算値</summary>
        [NonDb]
        [IgnoreDataMember]
        public KeyValuePair<int, double> AutoToolLength { get; set; }

        /// <summary>
        /// 加工を識別する文字列を返す。
        /// プログラム名前があれば、プログラム名を。
        /// なければ、加工名・品番を返す。
        /// </summary>
        [NonDb]
        public string ProcessIdentificationName
        {
            // The name is built from ProcessName and WorkPartsNo, and each one is included only
            // when it is not empty. For example, "Rough" and "A-12" give "Rough,A-12", and "Rough"
            // with an empty part number gives "Rough".
            get
            {
                var ps = new List<string>();
                if (!ProcessName.IsNullOrEmpty())
                {
                    ps.Add(ProcessName);
                }

                if (!WorkPartsNo.IsNullOrEmpty())
                {
                    ps.Add(WorkPartsNo);
                }

                // MainPrgName is used only when both ProcessName and WorkPartsNo are empty, and in
                // that case the result is whatever MainPrgName holds, including null.
                return ps.Count > 0 ? ps.JoinStr(",") : MainPrgName;
            }
        }

        /// <summary>
        /// This combines the flat standard-condition columns into one object. StandardCutSpeed maps
        /// to CutSpeed, StandardFeedPerRev to MmPerRev and StandardFeedPerCutter to MmPerTooth.
        /// StandardFeedRate, StandardRpm, GuId, StandardCCCreator, StandardCCCreateDate and
        /// CalcToolLength are not carried over.
        /// </summary>
        [NonDb]
        public StandardCuttingCondition StandardCuttingCondition
        {
            get
            {
                // A new object is built on each get. Changing a property on the returned object
                // does not reach this record, so assign the whole object back through the setter.
                return new StandardCuttingCondition()
                {
                    ToolCategory = this.StToolCategory,
                    ToolSubcategory = this.StToolSubcategory,
                    ToolDiaMax = this.StToolDiaMax,
                    ToolDiaMin = this.StToolDiaMin,
                    CutSpeed = this.StandardCutSpeed,
                    WorkMaterial = this.StWorkMaterial,
                    Length_DiaMax = this.StLength_DiaMax,
                    CuttingRoughness = this.StCuttingRoughness,
                    MmPerRev = this.StandardFeedPerRev,
                    MmPerTooth = this.StandardFeedPerCutter,
                    ToolChipMaker = this.StToolChipMaker,
                    ToolModelNo = this.StToolModelNo,
                    ToolName = this.StToolName,
                    CutterHeadMaker = this.StCutterHeadMaker,
                    CutterHeadModelNo = this.StCutterHeadModelNo,
                    ToolSubstrate = this.StToolSubstrate,
                    CutterHeadType = this.StCutterHeadType
                };
            }
            set
            {
                // Every mapped field is overwritten from the value, so assigning null throws a
                // NullReferenceException at the first field read.
                StandardCuttingCondition sc = value;
                this.StToolCategory = sc.ToolCategory;
                this.StToolSubcategory = sc.ToolSubcategory;
                this.StToolDiaMax = sc.ToolDiaMax;
                this.StToolDiaMin = sc.ToolDiaMin;
                this.StandardCutSpeed = sc.CutSpeed;
                this.StWorkMaterial = sc.WorkMaterial;
                this.StLength_DiaMax = sc.Length_DiaMax;
                this.StCuttingRoughness = sc.CuttingRoughness;
                this.StandardFeedPerRev = sc.MmPerRev;
                this.StandardFeedPerCutter = sc.MmPerTooth;
                this.StToolChipMaker = sc.ToolChipMaker;
                this.StToolModelNo = sc.ToolModelNo;
                this.StToolName = sc.ToolName;
                this.StCutterHeadMaker = sc.CutterHeadMaker;
                this.StCutterHeadModelNo = sc.CutterHeadModelNo;
                this.StToolSubstrate = sc.ToolSubstrate;
                this.StCutterHeadType = sc.CutterHeadType;
            }
        }

        /// <summary>
        /// The result is a new object, so data1 and the items of data2 are left unchanged by the
        /// code shown here. data2 must not be null, because Cast is called on it directly.
        /// </summary>
        public static CuttingCondition2 Aggregate(CuttingCondition2 data1, List<CuttingCondition2> data2)
        {
            CuttingCondition2 retObj = new CuttingCondition2();
            // The copy has to run before the mix-in merge, so that every field the merge leaves
            // alone already holds data1's value.
            retObj.CopyFrom(data1);
            // The list is cast to ICuttingCondition so the shared merge logic, which works on the
            // interface, can combine the interface members.
            ICuttingConditionMixIn.Aggregate(retObj, data1, data2.Cast<ICuttingCondition>().ToList());

            // The key always comes from data1. The value is the larger of data1's value and the
            // value MaxOrDefault yields over data2, with 0 passed as the fallback. For example, 80
            // and a helper result of 95 give 95.
            retObj.AutoToolLength = new KeyValuePair<int, double>(
                data1.AutoToolLength.Key,
                Math.Max(
                    data1.AutoToolLength.Value,
                    data2.MaxOrDefault(new Func<CuttingCondition2, double>(x => x.AutoToolLength.Value) , 0 )
                )
            );
            // This is set after the mix-in merge so that the result always carries data1's
            // processing direction, whatever the merge did with it.
            retObj.ProcessingDirection = data1.ProcessingDirection;
            return retObj;
        }

        /// <summary>
        /// The shared ICuttingConditionMixIn copy runs first, and then the members listed below are
        /// assigned from data. The source must not be null, because its members are read directly.
        /// </summary>
        public void CopyFrom(CuttingCondition2 data)
        {
            ICuttingConditionMixIn.CopyFrom(this, data);
            this.G9697 = data.G9697;
            // KeyValuePair is a struct, so this copies the key and value. Changing the source's
            // AutoToolLength later does not affect this record.
            this.AutoToolLength = data.AutoToolLength;
            this.CutterCount = data.CutterCount;
            this.ToolDiameter = data.ToolDiameter;
            this.SetLength = data.SetLength;
            this.NoseR = data.NoseR;
            this.AngleHeadEnabled = data.AngleHeadEnabled;
        }
    }



}
