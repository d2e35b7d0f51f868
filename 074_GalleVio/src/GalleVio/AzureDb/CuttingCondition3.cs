/*
 * Maps one row of the CuttingCondition3 table through LINQ to SQL Column attributes, and doubles
 * as a message payload whose type is fixed to CuttingCondition. Most members are plain
 * column-backed properties whose DbType spells out nullability and SQL defaults. A few NonDb
 * properties convert between the stored columns and richer views: StandardCuttingCondition packs
 * and unpacks the St* and Standard* columns, ModalGCodeList splits and joins ModalGCodeStr, and
 * StandardCCCreateDateForXml carries the creation timestamp through XML as text. Aggregate builds
 * a new record by running CopyFrom from the first record and then the shared
 * ICuttingConditionMixIn aggregation over the others, and reapplies a few values afterwards so the
 * first record's values win.
 */
using System;
using System.Collections.Generic;
using System.Data.Linq.Mapping;
using System.Linq;
using System.Runtime.Serialization;
using System.Xml.Serialization;
using GalleVio.Enums;
using Ralvero.Common.Data;

namespace GalleVio.AzureDb
{
    //★★★PC4以下対応注意！★★★//
    //このテーブルのカラムは絶対に削除してはいけません
    //カラムを追加する際はnot nullにするなら、DefaultValueはConstraintで指定し、テーブル作成時点で指定しておきましょう。
    //null可なら普通にメンバ変数を作りましょう。
    [Table(Name = "CuttingCondition3")]
    public class CuttingCondition3 : IMessageData, ICuttingCondition
    {
        /// <summary>
        /// Marked NonDb so no column is mapped; every instance reports the same value, which
        /// identifies it when handled through IMessageData.
        /// </summary>
        [NonDb] public MessageType MessageType => MessageType.CuttingCondition;

        #region ここから  送りオーバーライドの検出で使用していたシグナル群

        /// <summary>
        /// The columns in this region are nullable floats and one nullable bit, so a null property
        /// writes SQL NULL and an absent value reads back as null rather than 0.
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

        [Column(Name = "LubricationPresence", DbType = "Bit")]
        public bool? LubricationPresence { get; set; }

        [Column(Name = "AverageResistance", DbType = "Float")]
        public double? AverageResistance { get; set; }

        #endregion ここから  送りオーバーライドの検出で使用していたシグナル群

        /// <summary>
        /// The NOT NULL string columns here are initialised to "" so a freshly constructed object
        /// never carries null into a column that rejects it; a new NOT NULL string column needs the
        /// same initializer.
        /// </summary>
        [Column(Name = "McId", DbType = "NVarChar(50) NOT NULL")]
        public string McId { get; set; } = "";

        [Column(Name = "Country", DbType = "NVarChar(50) NOT NULL")]
        public string Country { get; set; } = "";

        [Column(Name = "Company", DbType = "NVarChar(50) NOT NULL")]
        public string Company { get; set; } = "";

        [Column(Name = "Factory", DbType = "NVarChar(50) NOT NULL")]
        public string Factory { get; set; } = "";

        [Column(Name = "Building", DbType = "NVarChar(50) NOT NULL")]
        public string Building { get; set; } = "";

        [Column(Name = "LineName", DbType = "NVarChar(50) NOT NULL")]
        public string LineName { get; set; } = "";

        [Column(Name = "EquipmentName", DbType = "NVarChar(50) NOT NULL")]
        public string EquipmentName { get; set; } = "";

        [Column(Name = "EquipmentType", DbType = "NVarChar(50) NOT NULL")]
        public string EquipmentType { get; set; } = "";

        [Column(Name = "NCUnit", DbType = "NVarChar(50) NOT NULL")]
        public string NCUnit { get; set; } = "";

        /// <summary>
        /// These nullable program and process name strings have no initializer, so they stay null
        /// until assigned; ProcessIdentificationName falls back to MainPrgName and can therefore
        /// return null.
        /// </summary>
        [Column(Name = "MainPrgName", DbType = "NVarChar(100)")]
        public string MainPrgName { get; set; } //メインプログラム名

        [Column(Name = "SubPrgName", DbType = "NVarChar(100)")]
        public string SubPrgName { get; set; } //サブプログラム名

        [Column(Name = "ProcessName", DbType = "NVarChar(100)")]
        public string ProcessName { get; set; } //工程名▲ 前の工程識別コードのプログラム名

        [Column(Name = "PrgRow", DbType = "Int")]
        public int? PrgRow { get; set; } //プログラム行番号▲ 前の工程識別コードの行番号

        /// <summary>
        /// G9697 and G9495 start as "" even though their columns accept NULL, so a new object
        /// writes an empty string unless null is assigned explicitly.
        /// </summary>
        [Column(Name = "G9697", DbType = "NVarChar(30)")]
        public string G9697 { get; set; } = ""; //前の工程識別コードの中身

        [Column(Name = "G9495", DbType = "NVarChar(30)")]
        public string G9495 { get; set; } = ""; //後の工程識別コードの中身

        [Column(Name = "ProcessingDiameterMax", DbType = "Float")]
        public double? ProcessingDiameterMax { get; set; }

        [Column(Name = "ProcessingDiameterMin", DbType = "Float")]
        public double? ProcessingDiameterMin { get; set; }

        [Column(Name = "CuttingLength", DbType = "Float")]
        public double? CuttingLength { get; set; }

        /// <summary>
        /// Starts at "-1" rather than empty, so a new record carries that text in a nullable column
        /// until something overwrites it.
        /// </summary>
        [Column(Name = "DataAttributeStr", DbType = "NVarChar(1000)")]
        public string DataAttributeStr { get; set; } = "-1";

        /// <summary>送り率オーバーライド</summary>
        [Column(Name = "FeedOverride", DbType = "Float")]
        public double? FeedOverride { get; set; }

        /// <summary>主軸オーバーライド</summary>
        [Column(Name = "MainAxisOverride", DbType = "Float")]
        public double? MainAxisOverride { get; set; }

        /// <summary>見かけ上の切削時間（EndPointMode_Realtimeなら切削時間ではなくなる）</summary>
        [Column(Name = "CutTime", DbType = "Float")]
        public double? CutTime { get; set; }

        /// <summary>見かけ上の切削時間補正用（EndPointMode_Realtimeの時、切削時間の意味が変わるので、補正用データとして追加）</summary>
        [Column(DbType = "float not null default 0")]
        public double RealCutTime { get; set; } = 0;

        [Column(Name = "CutLength", DbType = "Float")]
        public double? CutLength { get; set; }

        /// <summary>
        /// Each constructed instance generates its own GUID string, including the new object built
        /// inside Aggregate; it changes only when something assigns it.
        /// </summary>
        [Column(Name = "GuId", DbType = "NVarChar(100) NOT NULL")]
        public string GuId { get; set; } = Guid.NewGuid().ToString();

        ////ここから　ツールカタログ
        [Column(Name = "Material", DbType = "NVarChar(100)")]
        public string Material { get; set; }

        [Column(Name = "HeatTreatmentSymbol", DbType = "NVarChar(100)")]
        public string HeatTreatmentSymbol { get; set; }

        [Column(Name = "WorkPartsName", DbType = "NVarChar(100)")]
        public string WorkPartsName { get; set; }

        /// <summary>加工材料型式 図番</summary>
        [Column(Name = "WorkPartsNo", DbType = "NVarChar(100)")]
        public string WorkPartsNo { get; set; }

        /// <summary>ツールID</summary>
        [Column(Name = "ToolNo", DbType = "NVarChar(200)")]
        public string ToolNo { get; set; }

        /// <summary>ツール名称</summary>
        [Column(Name = "ToolName", DbType = "NVarChar(100)")]
        public string ToolName { get; set; }

        /// <summary>
        /// The SQL default is -1, but the property has no initializer, so a new object holds 0 and
        /// that 0 is what it carries. ToolSubcategory, ToolChipMaker, ToolSubstrate and
        /// CutterHeadMaker follow the same pattern.
        /// </summary>
        [Column(Name = "ToolCategory", DbType = "Int not null default -1")]
        public int ToolCategory { get; set; }

        [Column(Name = "ToolSubcategory", DbType = "Int not null default -1")]
        public int ToolSubcategory { get; set; }

        /// <summary>
        /// Nullable int, so a missing cutter count is null rather than 0.
        /// </summary>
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

        /// <summary>
        /// 切削粗さ
        /// </summary>
        [Column(Name = "CuttingRoughness", DbType = "int")]
        public int? CuttingRoughness { get; set; }

        [Column(Name = "NoseR", DbType = "float")]
        public double? NoseR { get; set; }

        /// <summary>
        /// 切削ヘッドタイプ
        /// </summary>
        [Column(Name = "CutterHeadType", DbType = "int")]
        public int? CutterHeadType { get; set; }

        /// <summary>
        /// The false initializer matches the SQL default 0, so new objects and rows that omit the
        /// value agree.
        /// </summary>
        [Column(Name = "AngleHeadEnabled", DbType = "bit not null default 0")]
        public bool AngleHeadEnabled { get; set; } = false;

        [Column(Name = "SetLengthPerDia", DbType = "Float")]
        public double? SetLengthPerDia { get; set; }

        [Column(Name = "LifeTime", DbType = "Float")]
        public double? LifeTime { get; set; }

        [Column(Name = "LifeCount", DbType = "int")]
        public int? LifeCount { get; set; }

        /// <summary>
        /// 申請メーカ
        /// </summary>
        [Column(Name = "CutterHeadMaker", DbType = "Int not null default -1")]
        public int CutterHeadMaker { get; set; }

        /// <summary>
        /// 型式
        /// </summary>
        [Column(Name = "CutterHeadModelNo", DbType = "NVarChar(100)")]
        public string CutterHeadModelNo { get; set; }

        /// <summary>
        /// ホルダ型式(ATC)
        /// </summary>
        [Column(Name = "HolderModelNo", DbType = "NVarChar(100)")]
        public string HolderModelNo { get; set; }

        /// <summary>
        /// アーバ型式（マニュアルチェンジャ）
        /// </summary>
        [Column(Name = "ArborModelNo", DbType = "NVarChar(100)")]
        public string ArborModelNo { get; set; }

        [Column(Name = "ConnectionArborDia", DbType = "Float")]
        public double ConnectionArborDia { get; set; }


        //↑ここまで　ツールカタログ

        [Column(Name = "UpdateDate", DbType = "datetime2")]
        public DateTime UpdateDate { get; set; }


        ////ここから　プロセスチャート付随情報



        [Column(Name = "ProcessBeginDate", DbType = "datetime2")]
        public DateTime ProcessBeginDate { get; set; }


        ////ここから　工具管理付随情報

        /// <summary>
        /// 加工材料形状型式ID（工具管理システムからmbcへ供給）
        /// </summary>
        [Column(Name = "WorkId", DbType = "NVarChar(100)")]
        public string WorkId { get; set; }

        /// <summary>
        /// 切削ツールID（工具管理システムからmbcへ供給）
        /// </summary>
        [Column(Name = "ToolId", DbType = "NVarChar(100)")]
        public string ToolId { get; set; }


        ////ここから　見かけ上の各種データ

        /// <summary>
        /// 見かけ上のワーク回転数
        /// </summary>
        [Column(Name = "MeasWorkRev", DbType = "float")]
        public double? MeasWorkRev { get; set; }

        /// <summary>
        /// 見かけ上のツール回転数
        /// </summary>
        [Column(Name = "MeasToolRev", DbType = "float")]
        public double? MeasToolRev { get; set; }

        /// <summary>
        /// 見かけ上の切削比
        /// </summary>
        [Column(Name = "MeasCutRate", DbType = "float")]
        public double? MeasCutRate { get; set; }

        /// <summary>
        /// 見かけ上の送り速度
        /// </summary>
        [Column(Name = "MeasFeedRate", DbType = "float")]
        public double? MeasFeedRate { get; set; }

        /// <summary>
        /// 見かけ上のラウンド送り速度
        /// </summary>
        [Column(Name = "MeasRoundFeedRate", DbType = "float")]
        public double? MeasRoundFeedRate { get; set; }

        /// <summary>
        /// 見かけ上の送り速度（カッタ基準）
        /// </summary>
        [Column(Name = "MeasCutterFeedRate", DbType = "float")]
        public double? MeasCutterFeedRate { get; set; }

        /// <summary>
        /// The modal S and F values and their unit-specific variants are all nullable floats; null
        /// means the value was not set for this record.
        /// </summary>
        [Column(Name = "ModalS", DbType = "float")]
        public double? ModalS { get; set; }

        [Column(Name = "SRpm", DbType = "float")]
        public double? SRpm { get; set; }

        [Column(Name = "SMPerMin", DbType = "float")]
        public double? SMPerMin { get; set; }

        [Column(Name = "ModalF", DbType = "float")]
        public double? ModalF { get; set; }

        [Column(Name = "FMmMin", DbType = "float")]
        public double? FMmMin { get; set; }

        [Column(Name = "FMmRev", DbType = "float")]
        public double? FMmRev { get; set; }


        ////ここから　標準切削条件算出のための情報


        [NonDb]
        public StandardCuttingCondition StandardCuttingCondition
        {
            // Builds a new StandardCuttingCondition on every read, so changing the returned object
            // does not change this record; to change stored values, assign a whole object back
            // through the setter. Some names differ: StandardCutSpeed becomes CutSpeed,
            // StandardFeedPerRev becomes MmPerRev, StandardFeedPerCutter becomes MmPerTooth, and
            // StLength_DiaMax becomes Length_DiaMax.
            get
            {
                // Only these 17 values travel through this property; StandardFeedRate,
                // StandardRpm, StandardCCCreator, CalcToolLength and StandardCCCreateDate are
                // stored columns outside this round trip.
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
                    CutterHeadType = this.StCutterHeadType,
                };
            }
            // Writes the same 17 values back into their columns, mirroring the getter one for one;
            // a property added to one side must also be added to the other, or a get followed by a
            // set loses it.
            set
            {
                var d = value;
                this.StToolCategory = d.ToolCategory;
                this.StToolSubcategory = d.ToolSubcategory;
                this.StToolDiaMax = d.ToolDiaMax;
                this.StToolDiaMin = d.ToolDiaMin;
                this.StandardCutSpeed = d.CutSpeed;
                this.StWorkMaterial = d.WorkMaterial;
                this.StLength_DiaMax = d.Length_DiaMax;
                this.StCuttingRoughness = d.CuttingRoughness;
                this.StandardFeedPerRev = d.MmPerRev;
                this.StandardFeedPerCutter = d.MmPerTooth;
                this.StToolChipMaker = d.ToolChipMaker;
                this.StToolModelNo = d.ToolModelNo;
                this.StToolName = d.ToolName;
                this.StCutterHeadMaker = d.CutterHeadMaker;
                this.StCutterHeadModelNo = d.CutterHeadModelNo;
                this.StToolSubstrate = d.ToolSubstrate;
                this.StCutterHeadType = d.CutterHeadType;
            }
        }

        /// <summary>
        /// The Standard* values use -1 both as the object initializer and as the SQL default, so a
        /// new object and a row that never received the value hold the same number.
        /// </summary>
        [Column(Name = "StandardCutSpeed", DbType = "float NOT NULL default -1")]
        public double StandardCutSpeed { get; set; } = -1;

        [Column(Name = "StandardFeedPerRev", DbType = "float NOT NULL default -1")]
        public double StandardFeedPerRev { get; set; } = -1;

        [Column(Name = "StandardFeedPerCutter", DbType = "float NOT NULL default -1")]
        public double StandardFeedPerCutter { get; set; } = -1;

        [Column(Name = "StandardFeedRate", DbType = "float NOT NULL default -1")]
        public double StandardFeedRate { get; set; } = -1;

        [Column(Name = "StandardRpm", DbType = "float NOT NULL default -1")]
        public double StandardRpm { get; set; } = -1;

        /// <summary>
        /// The empty-string initializer matches the SQL default '', so the NOT NULL column never
        /// receives null from a new object.
        /// </summary>
        [Column(Name = "StandardCCCreator", DbType = "NVarChar(100) NOT NULL default ''")]
        public string StandardCCCreator { get; set; } = "";

        /// <summary>
        /// All three places agree on -1: the initializer, the SQL default, and the component-model
        /// DefaultValue attribute read by tools that honour it.
        /// </summary>
        [Column(Name = "CalcToolLength", DbType = "Float not null Default -1")]
        [System.ComponentModel.DefaultValue(-1d)]
        public double CalcToolLength { get; set; } = -1;

        /// <summary>
        /// Like the other St* int columns, this starts at -1 in both the object and the database;
        /// StCutterHeadType is the exception and starts at 0.
        /// </summary>
        [Column(Name = "StToolCategory", DbType = "Int not null default -1")]
        public int StToolCategory { get; set; } = -1;

        [Column(Name = "StToolSubcategory", DbType = "Int not null default -1")]
        public int StToolSubcategory { get; set; } = -1;

        [Column(Name = "StWorkMaterial", DbType = "Int not null default -1")]
        public int StWorkMaterial { get; set; } = -1;

        [Column(Name = "StCuttingRoughness", DbType = "int not null default -1")]
        public int StCuttingRoughness { get; set; } = -1;

        ///<summary>DB用の作成日時（DB作成時に勝手に日付時刻が挿入され、登録時には送られないので、１回書くと更新できなくなる）</summary>
        [Column(Name = "StandardCCCreateDate", DbType = "datetimeoffset(7) NOT NULL DEFAULT '2000-01-01 00:00:00'")]
        [XmlIgnore]
        public DateTimeOffset StandardCCCreateDate { get; set; } = new DateTimeOffset(2000, 1, 1, 0, 0, 0, TimeSpan.Zero);

        ///<summary>XMLシリアライズ用の作成日時の文字列をやりとりする（DB登録後に元のデータにいれて再度登録できないので、その用）</summary>
        [XmlElement(nameof(StandardCCCreateDate))]
        [NonDb]
        public string StandardCCCreateDateForXml
        {
            // The round-trip "o" format keeps ticks and offset, for example
            // 2000-01-01T00:00:00.0000000+00:00, so the setter's TryParse restores the exact
            // value.
            get { return this.StandardCCCreateDate.ToString("o"); }
            set
            {
                DateTimeOffset res;
                // If the text is null or cannot be parsed, TryParse returns false and the date
                // becomes default(DateTimeOffset), year 0001 with zero offset, not the 2000-01-01
                // initializer value.
                if (!DateTimeOffset.TryParse(value, out res))
                {
                    res = default(DateTimeOffset);
                }
                this.StandardCCCreateDate = res;
            }
        }

        [Column(Name = "StToolChipMaker", DbType = "Int not null default -1")]
        public int StToolChipMaker { get; set; } = -1;

        [Column(Name = "StToolModelNo", DbType = "NVarChar(200) not null default ''")]
        public string StToolModelNo { get; set; } = "";

        [Column(Name = "StToolName", DbType = "NVarChar(200) not null default ''")]
        public string StToolName { get; set; } = "";

        [Column(Name = "StCutterHeadMaker", DbType = "Int not null default -1")]
        public int StCutterHeadMaker { get; set; } = -1;

        [Column(Name = "StCutterHeadModelNo", DbType = "NVarChar(100) not null default ''")]
        public string StCutterHeadModelNo { get; set; } = "";

        [Column(Name = "StToolSubstrate", DbType = "Int not null default -1")]
        public int StToolSubstrate { get; set; } = -1;

        /// <summary>
        /// Unlike the other St* ints, the default here is 0 in both the object and the SQL default.
        /// </summary>
        [Column(Name = "StCutterHeadType", DbType = "int not null default 0")]
        public int StCutterHeadType { get; set; } = 0;

        /// <summary>
        /// These cut-force and air-cut figures default to 0 in both the object and the database, so
        /// an unset record contributes zero.
        /// </summary>
        [Column(Name = "PotentialAirCut", DbType = "float not null default 0")]
        public double PotentialAirCut { get; set; } = 0;

        [Column(Name = "ToolCutForceWhenEnd", DbType = "float not null default 0")]
        public double ToolCutForceWhenEnd { get; set; } = 0;

        [Column(Name = "ToolCutForceDistWhenEnd", DbType = "float not null default 0")]
        public double ToolCutForceDistWhenEnd { get; set; } = 0;

        [Column(Name = "ToolIsHNo", DbType = "Bit not null default 0")]
        public bool ToolIsHNo { get; set; } = false;

        [Column(Name = "SumCutForceDist", DbType = "float not null default 0")]
        public double SumCutForceDist { get; set; } = 0d;

        /// <summary>
        /// The SQL default is -1, but with no initializer a new object holds 0; the same applies to
        /// ChipDischargeEstValueSum.
        /// </summary>
        [Column(Name = "CutMarginEstValueAve", DbType = "float not null default -1")]
        public double CutMarginEstValueAve { get; set; }

        [Column(Name = "ChipDischargeEstValueSum", DbType = "float not null default -1")]
        public double ChipDischargeEstValueSum { get; set; }

        /// <summary>
        /// Enum-typed properties are stored in int columns; the SQL default 0 reads back as the
        /// enum member whose value is 0.
        /// </summary>
        [Column(Name = "EstProcessingMethod", DbType = "int not null default 0")]
        public ProcessingMethodType EstProcessingMethod { get; set; }

        [Column(Name = "ProcessingDirection", DbType = "int not null default 0")]
        public ProcessingDirectionType ProcessingDirection { get; set; }

        /// <summary>
        /// Backing text for ModalGCodeList; the setter of that property stores entries separated by
        /// commas with a trailing comma.
        /// </summary>
        [Column(Name = "ModalGCodeStr", DbType = "NVarChar(2000) not null default ''")]
        public string ModalGCodeStr { get; set; } = "";

        [NonDb]
        public List<string> ModalGCodeList
        {
            // Returns a new list on each read, so calling Add on the result does not change
            // ModalGCodeStr; assign a whole list to store changes.
            get
            {
                // RemoveEmptyEntries drops the trailing comma and any doubled commas, so "A,B,"
                // and "A,,B" both read back as ["A","B"].
                if (!String.IsNullOrEmpty(ModalGCodeStr))
                    return ModalGCodeStr.Split(new string[] { "," }, StringSplitOptions.RemoveEmptyEntries).ToList();
                else
                    return new List<string>();
            }
            set
            {
                // A list for which IsNullOrEmpty is true stores ""; otherwise the entries are
                // joined with commas. An entry that contains a comma, or an empty entry, does not
                // survive the split on the next read.
                string txt = value.IsNullOrEmpty() ? "" : value.JoinStr(",");
                // The trailing comma is added only to non-empty text, so an empty list stores ""
                // rather than ",". For example, ["A","B"] becomes "A,B," and reads back as
                // ["A","B"].
                if (!string.IsNullOrEmpty(txt)) txt += ",";
                ModalGCodeStr = txt;
            }
        }


        [NonDb]
        public string ProcessIdentificationName
        {
            // Read-only. Uses ProcessName and then WorkPartsNo in that order, skipping empty ones,
            // and joins them with a comma. For example, "P1" and "W9" give "P1,W9", only "W9"
            // gives "W9", and neither falls through to MainPrgName.
            get
            {
                var names = new List<string>();
                if (!ProcessName.IsNullOrEmpty())
                {
                    names.Add(ProcessName);
                }
                if (!WorkPartsNo.IsNullOrEmpty())
                {
                    names.Add(WorkPartsNo);
                }
                if (names.Count > 0)
                {
                    return names.JoinStr(",");
                }
                else
                {
                    // MainPrgName has no initializer, so when all three names are unset this
                    // returns null.
                    return MainPrgName;
                }
            }
        }

        /// <summary>
        /// オーバーライドの検出におけるチェンジコンタクト数　０なら変更イベントなし
        /// </summary>
        [Column(Name = "MainAxisOverrideChangeCount", DbType = "int not null default -1")]
        public int MainAxisOverrideChangeCount { get; set; } = -1;




        /// <summary>
        /// The SQL default is -1, but a new object holds 0, and the StandardCuttingCondition getter
        /// passes that 0 on as Length_DiaMax.
        /// </summary>
        [Column(Name = "StLength_DiaMax", DbType = "float not null default -1")]
        public double StLength_DiaMax { get; set; }


        /// <summary>最小の最大加工径DB</summary>
        [Column(Name = "StToolDiaMin", DbType = "float not null default 0")]
        public double StToolDiaMin { get; set; }

        /// <summary>最大の最大加工径DB</summary>
        [Column(Name = "StToolDiaMax", DbType = "float not null default 0")]
        public double StToolDiaMax { get; set; }


        /// <summary>
        /// 影響ポテンシャル　データごとに値が異なる
        /// </summary>
        [Column(Name = "ImpPotential", DbType = "float NOT NULL default 0")]
        public double ImpPotential { get; set; }

        /// <summary>
        /// Kept only in memory: NonDb keeps it out of the table and IgnoreDataMember keeps it out
        /// of data-contract serialization. CopyFrom and Aggregate are what carry it between
        /// objects, and its default is key 0, value 0.
        /// </summary>
        [NonDb, IgnoreDataMember]
        public KeyValuePair<int, double> AutoToolLength { get; set; }


        #region -- Static Method --

        /// <summary>
        /// data1 is the base record and data2 the others merged into it. A null data2 throws from
        /// Enumerable.Cast, which is called before the merge starts.
        /// </summary>
        public static CuttingCondition3 Aggregate(CuttingCondition3 data1, List<CuttingCondition3> data2)
        {
            var data = new CuttingCondition3();
            // The copy happens before the mixin call, so the result already holds data1's values
            // when the aggregation runs.
            data.CopyFrom(data1);

            // ToList materialises the cast sequence once, so the mixin receives a concrete list
            // rather than a deferred query over data2.
            ICuttingConditionMixIn.Aggregate(data, data1, data2.Cast<ICuttingCondition>().ToList());
            // The key always comes from data1. The value is the larger of data1's value and the
            // maximum over data2, with 0 as the fallback. For example, data1 (3, 120.5) with data2
            // values 100 and 140 gives (3, 140).
            data.AutoToolLength = new KeyValuePair<int, double>(data1.AutoToolLength.Key,
                Math.Max(data1.AutoToolLength.Value, data2.MaxOrDefault(x => x.AutoToolLength.Value, 0)));
            // Assigned after the mixin call, so the result always keeps data1's direction whatever
            // the aggregation wrote to it.
            data.ProcessingDirection = data1.ProcessingDirection;

            return data;
        }

        #endregion

        #region -- Public Method --

        /// <summary>
        /// Delegates to the mixin first, then assigns the listed properties, so these values come
        /// from data even if the mixin wrote them too. Any column copied neither by the mixin nor
        /// here keeps the target's own value. A null data fails with NullReferenceException no
        /// later than the read of data.G9697.
        /// </summary>
        public void CopyFrom(CuttingCondition3 data)
        {
            ICuttingConditionMixIn.CopyFrom(this, data);
            this.G9697 = data.G9697;

            // AutoToolLength is not stored in the database, so copying it here is how Aggregate's
            // data1 value reaches the new object before the maximum is taken.
            this.AutoToolLength = data.AutoToolLength;
            this.CutterCount = data.CutterCount;
            this.ToolDiameter = data.ToolDiameter;
            this.SetLength = data.SetLength;
            this.NoseR = data.NoseR;
            this.AngleHeadEnabled = data.AngleHeadEnabled;
        }

        #endregion
    }
}
