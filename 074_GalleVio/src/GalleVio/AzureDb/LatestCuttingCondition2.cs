/*
 * Holds one row of the LatestCuttingCondition2 table through LINQ to SQL mapping: the commanded
 * and measured cutting values of a machining step, its tool and holder data, a standard cutting
 * condition (the St* and Standard* members), and the machine and location it came from. The class
 * also serves as a message of type CuttingCondition and as an ICuttingCondition. Members marked
 * NonDb are computed views over the mapped columns. StandardCCCreateDateForXml gives the XML text
 * form of a date. ModalGCodeList gives a list over a comma string, and StandardCuttingCondition
 * packs the St* columns into one object. Aggregate merges a row with a list of others, and
 * CopyFrom copies the shared data first and then this class's own members.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data.Linq.Mapping;
using System.Windows.Forms;
using System.Xml;
using System.Xml.Serialization;
using System.Data.Linq;
using System.Data;
using System.Runtime.Serialization;
using Ralvero.Common.Data;
using Ralvero.Common;
using GalleVio.AzureDb;

namespace GalleVio.AzureDb {
    /// <summary>
    /// The table name comes from this attribute. Nullable properties map to nullable columns.
    /// Non-nullable ones mostly pair with a "not null default" DbType, and where a C# initializer
    /// is present it gives a new instance the same value the database default would.
    /// </summary>
    [System.Data.Linq.Mapping.TableAttribute(Name="LatestCuttingCondition2")]
    public class LatestCuttingCondition2 : IMessageData , ICuttingCondition
     {
        /// <summary>
        /// Fixed to CuttingCondition whatever the row holds, and marked NonDb, so it is a constant
        /// tag for message handling rather than a column.
        /// </summary>
        [NonDb]
        public MessageType MessageType	=> MessageType.CuttingCondition;
		/// <summary>
		/// Column here is the same System.Data.Linq.Mapping.ColumnAttribute that the later members
		/// spell out in full, so the short and long forms map alike.
		/// </summary>
		[Column(Name="MaxAxisRev" ,DbType="Float")]
		public double? MaxAxisRev { get; set; }

		[Column(Name="MaxFeedRate" ,DbType="Float")]
		public double? MaxFeedRate { get; set; }

		[System.Data.Linq.Mapping.Column(Name="ToolAxisRev" ,DbType="Float")]
		public double? ToolAxisRev { get; set; }

		[System.Data.Linq.Mapping.Column(Name="WorkAxisRev" ,DbType="Float")]
		public double? WorkAxisRev { get; set; }

		[System.Data.Linq.Mapping.Column(Name="CutRate" ,DbType="Float")]
		public double? CutRate { get; set; }

		[System.Data.Linq.Mapping.Column(Name="FeedRate" ,DbType="Float")]
		public double? FeedRate { get; set; }

		[System.Data.Linq.Mapping.Column(Name="RoundFeedRate" ,DbType="Float")]
		public double? RoundFeedRate { get; set; }

		[System.Data.Linq.Mapping.Column(Name="CutterFeedRate" ,DbType="Float")]
		public double? CutterFeedRate { get; set; }

		/// <summary>
		/// A Bit column read as bool?, so null keeps "not recorded" apart from false.
		/// </summary>
		[System.Data.Linq.Mapping.Column(Name="LubricationPresence" ,DbType="Bit")]
		public bool? LubricationPresence { get; set; }

		[System.Data.Linq.Mapping.Column(Name="AverageResistance" ,DbType="Float")]
		public double? AverageResistance { get; set; }

		[System.Data.Linq.Mapping.Column(Name="MainPrgName" ,DbType="NVarChar(100)")]
		public string MainPrgName { get; set; }

		[System.Data.Linq.Mapping.Column(Name="SubPrgName" ,DbType="NVarChar(100)")]
		public string SubPrgName { get; set; }

		[System.Data.Linq.Mapping.Column(Name="ProcessName" ,DbType="NVarChar(100)")]
		public string ProcessName { get; set; }

		/// <summary>
		/// Int column mapped to int?, so a missing row number stays null instead of 0.
		/// </summary>
		[System.Data.Linq.Mapping.Column(Name="PrgRow" ,DbType="Int")]
		public int? PrgRow { get; set; }

		[System.Data.Linq.Mapping.Column(Name="ProcessingDiameterMax" ,DbType="Float")]
		public double? ProcessingDiameterMax { get; set; }

		[System.Data.Linq.Mapping.Column(Name="ProcessingDiameterMin" ,DbType="Float")]
		public double? ProcessingDiameterMin { get; set; }

		[System.Data.Linq.Mapping.Column(Name="CuttingLength" ,DbType="Float")]
		public double? CuttingLength { get; set; }

		[System.Data.Linq.Mapping.Column(Name="FeedOverride" ,DbType="Float")]
		public double? FeedOverride { get; set; }

		[System.Data.Linq.Mapping.Column(Name="MainAxisOverride" ,DbType="Float")]
		public double? MainAxisOverride { get; set; }

		[System.Data.Linq.Mapping.Column(Name="CutTime" ,DbType="Float")]
		public double? CutTime { get; set; }

		[System.Data.Linq.Mapping.Column(Name="CutLength" ,DbType="Float")]
		public double? CutLength { get; set; }

		[System.Data.Linq.Mapping.Column(Name="Material" ,DbType="NVarChar(100)")]
		public string Material { get; set; }

		[System.Data.Linq.Mapping.Column(Name="HeatTreatmentSymbol" ,DbType="NVarChar(100)")]
		public string HeatTreatmentSymbol { get; set; }

		[System.Data.Linq.Mapping.Column(Name="WorkPartsName" ,DbType="NVarChar(100)")]
		public string WorkPartsName { get; set; }

		[System.Data.Linq.Mapping.Column(Name="WorkPartsNo" ,DbType="NVarChar(100)")]
		public string WorkPartsNo { get; set; }

		[System.Data.Linq.Mapping.Column(Name="ToolNo" ,DbType="NVarChar(200)")]
		public string ToolNo { get; set; }

		[System.Data.Linq.Mapping.Column(Name="ToolName" ,DbType="NVarChar(100)")]
		public string ToolName { get; set; }
		/// <summary>
		/// 如果取不到是-1
		/// </summary>
		[System.Data.Linq.Mapping.Column(Name="ToolCategory" ,DbType="Int not null default -1")]
		public int ToolCategory { get; set; }
		/// <summary>
		/// 如果取不到是-1
		/// </summary>
		[System.Data.Linq.Mapping.Column(Name="ToolSubcategory" ,DbType="Int not null default -1")]
		public int ToolSubcategory { get; set; }

		/// <summary>
		/// The lowercase "int" in DbType is the same SQL type as "Int" elsewhere; SQL Server type
		/// names are not case-sensitive.
		/// </summary>
		[System.Data.Linq.Mapping.Column(Name="CutterCount" ,DbType="int")]
		public int? CutterCount { get; set; }

		[System.Data.Linq.Mapping.Column(Name="ToolDiameter" ,DbType="Float")]
		public double? ToolDiameter { get; set; }

		[System.Data.Linq.Mapping.Column(Name="SetLength" ,DbType="Float")]
		public double? SetLength { get; set; }

		/// <summary>
		/// Non-nullable int over a not-null column whose database default is -1, the same default
		/// the ToolCategory columns above use.
		/// </summary>
		[System.Data.Linq.Mapping.Column(Name="ToolChipMaker" ,DbType="Int not null default -1")]
		public int ToolChipMaker { get; set; }

		[System.Data.Linq.Mapping.Column(Name="ToolModelNo" ,DbType="NVarChar(100)")]
		public string ToolModelNo { get; set; }

		[System.Data.Linq.Mapping.Column(Name="ToolSubstrate" ,DbType="Int not null default -1")]
		public int ToolSubstrate { get; set; }

		[System.Data.Linq.Mapping.Column(Name="CuttingRoughness" ,DbType="int")]
		public int? CuttingRoughness { get; set; }

		[System.Data.Linq.Mapping.Column(Name="NoseR" ,DbType="float")]
		public double? NoseR { get; set; }

		[System.Data.Linq.Mapping.Column(Name="CutterHeadType" ,DbType="int")]
		public int? CutterHeadType { get; set; }

		/// <summary>
		/// Non-nullable bool with a not-null column defaulting to 0, so false is stored when
		/// nothing is set.
		/// </summary>
		[System.Data.Linq.Mapping.Column(Name="AngleHeadEnabled" ,DbType="bit not null default 0")]
		public bool AngleHeadEnabled { get; set; }

		[System.Data.Linq.Mapping.Column(Name="SetLengthPerDia" ,DbType="Float")]
		public double? SetLengthPerDia { get; set; }

		[System.Data.Linq.Mapping.Column(Name="LifeTime" ,DbType="Float")]
		public double? LifeTime { get; set; }

		[System.Data.Linq.Mapping.Column(Name="LifeCount" ,DbType="int")]
		public int? LifeCount { get; set; }

		[System.Data.Linq.Mapping.Column(Name="CutterHeadMaker" ,DbType="Int not null default -1")]
		public int CutterHeadMaker { get; set; }

		[System.Data.Linq.Mapping.Column(Name="CutterHeadModelNo" ,DbType="NVarChar(100)")]
		public string CutterHeadModelNo { get; set; }

		[System.Data.Linq.Mapping.Column(Name="HolderModelNo" ,DbType="NVarChar(100)")]
		public string HolderModelNo { get; set; }

		[System.Data.Linq.Mapping.Column(Name="ArborModelNo" ,DbType="NVarChar(100)")]
		public string ArborModelNo { get; set; }

		[System.Data.Linq.Mapping.Column(Name="ConnectionArborDia" ,DbType="Float")]
		public double ConnectionArborDia { get; set; }

		/// <summary>
		/// datetime2 covers DateTime.MinValue (0001-01-01), so an UpdateDate left unset can still
		/// be written, which the older SQL datetime type would reject.
		/// </summary>
		[System.Data.Linq.Mapping.Column(Name="UpdateDate" ,DbType="datetime2")]
		public DateTime UpdateDate { get; set; }

		[System.Data.Linq.Mapping.Column(Name="ProcessBeginDate" ,DbType="datetime2")]
		public DateTime ProcessBeginDate { get; set; }

		[System.Data.Linq.Mapping.Column(Name="WorkId" ,DbType="NVarChar(100)")]
		public string WorkId { get; set; }

		[System.Data.Linq.Mapping.Column(Name="ToolId" ,DbType="NVarChar(100)")]
		public string ToolId { get; set; }

		[System.Data.Linq.Mapping.Column(Name="MeasWorkRev" ,DbType="float")]
		public double? MeasWorkRev { get; set; }

		[System.Data.Linq.Mapping.Column(Name="MeasToolRev" ,DbType="float")]
		public double? MeasToolRev { get; set; }

		[System.Data.Linq.Mapping.Column(Name="MeasCutRate" ,DbType="float")]
		public double? MeasCutRate { get; set; }

		[System.Data.Linq.Mapping.Column(Name="MeasFeedRate" ,DbType="float")]
		public double? MeasFeedRate { get; set; }

		[System.Data.Linq.Mapping.Column(Name="MeasRoundFeedRate" ,DbType="float")]
		public double? MeasRoundFeedRate { get; set; }

		[System.Data.Linq.Mapping.Column(Name="MeasCutterFeedRate" ,DbType="float")]
		public double? MeasCutterFeedRate { get; set; }

		[System.Data.Linq.Mapping.Column(Name="ModalS" ,DbType="float")]
		public double? ModalS { get; set; }

		[System.Data.Linq.Mapping.Column(Name="SRpm" ,DbType="float")]
		public double? SRpm { get; set; }

		[System.Data.Linq.Mapping.Column(Name="SMPerMin" ,DbType="float")]
		public double? SMPerMin { get; set; }

		[System.Data.Linq.Mapping.Column(Name="ModalF" ,DbType="float")]
		public double? ModalF { get; set; }

		[System.Data.Linq.Mapping.Column(Name="FMmMin" ,DbType="float")]
		public double? FMmMin { get; set; }

		[System.Data.Linq.Mapping.Column(Name="FMmRev" ,DbType="float")]
		public double? FMmRev { get; set; }

		/// <summary>
		/// From here on, several measured values are plain doubles over not-null columns defaulting
		/// to 0, so 0 is both the stored default and the value of a new instance.
		/// </summary>
		[System.Data.Linq.Mapping.Column(Name="ImpPotential" ,DbType="float NOT NULL default 0")]
		public double ImpPotential { get; set; }

		[System.Data.Linq.Mapping.Column(Name="StToolDiaMin" ,DbType="float not null default 0")]
		public double StToolDiaMin { get; set; }

		[System.Data.Linq.Mapping.Column(Name="StToolDiaMax" ,DbType="float not null default 0")]
		public double StToolDiaMax { get; set; }

		/// <summary>
		/// Unlike StToolDiaMin and StToolDiaMax (default 0), this column defaults to -1. These St*
		/// columns are what the StandardCuttingCondition property reads and writes.
		/// </summary>
		[System.Data.Linq.Mapping.Column(Name="StLength_DiaMax" ,DbType="float not null default -1")]
		public double StLength_DiaMax { get; set; }

        /// <summary>
        /// XML出力用の設定文字列
        /// </summary>
        [XmlElement("StandardCCCreateDate")]
        [NonDb]
        public string StandardCCCreateDateForXml
        {
            get
            {
                // The "o" round-trip format keeps the offset, e.g. the default value gives
                // "2000-01-01T00:00:00.0000000+00:00", which the setter can parse back unchanged.
                return StandardCCCreateDate.ToString( "o");
            }
            set
            {
                DateTimeOffset d;
                // TryParse returns false for null, empty or malformed text, and then d is replaced
                // below.
                if ( DateTimeOffset.TryParse( value , out d).Not() )
                {
                    // A value that cannot be parsed becomes DateTimeOffset.MinValue (0001-01-01),
                    // not the 2000-01-01 initial value of StandardCCCreateDate.
                    d = DateTimeOffset.MinValue;
                }
                StandardCCCreateDate = d;
            }
        }


        /// <summary>
        /// XmlIgnore keeps XmlSerializer from writing this DateTimeOffset directly. The date
        /// travels through StandardCCCreateDateForXml under the same element name. The C#
        /// initializer matches the column default with a zero offset.
        /// </summary>
        [Column(Name = "StandardCCCreateDate", DbType = "datetimeoffset(7) NOT NULL DEFAULT '2000-01-01 00:00:00'")]
        [XmlIgnore]
        public DateTimeOffset StandardCCCreateDate { get; set; } = new DateTimeOffset(2000, 1, 1, 0, 0, 0, TimeSpan.Zero);

		/// <summary>
		/// The St* initializers (-1 for codes, "" for text) match their column defaults, so a new
		/// instance reads as "no standard condition set".
		/// </summary>
		[System.Data.Linq.Mapping.Column(Name="StToolChipMaker" ,DbType="Int not null default -1")]
		public int StToolChipMaker { get; set; } = -1;

		[System.Data.Linq.Mapping.Column(Name="StToolModelNo" ,DbType="NVarChar(200) not null default ''")]
		public string StToolModelNo { get; set; } = "";

		[System.Data.Linq.Mapping.Column(Name="StToolName" ,DbType="NVarChar(200) not null default ''")]
		public string StToolName { get; set; } = "";

		[System.Data.Linq.Mapping.Column(Name="StCutterHeadMaker" ,DbType="Int not null default -1")]
		public int StCutterHeadMaker { get; set; } = -1;

		[System.Data.Linq.Mapping.Column(Name="StCutterHeadModelNo" ,DbType="NVarChar(100) not null default ''")]
		public string StCutterHeadModelNo { get; set; } = "";

		[System.Data.Linq.Mapping.Column(Name="StToolSubstrate" ,DbType="Int not null default -1")]
		public int StToolSubstrate { get; set; } = -1;

		/// <summary>
		/// Both the column default and the C# default are 0 here, unlike the -1 of the neighbouring
		/// St* codes.
		/// </summary>
		[System.Data.Linq.Mapping.Column(Name="StCutterHeadType" ,DbType="int not null default 0")]
		public int StCutterHeadType { get; set; }

		[System.Data.Linq.Mapping.Column(Name="PotentialAirCut" ,DbType="float not null default 0")]
		public double PotentialAirCut { get; set; }

		[System.Data.Linq.Mapping.Column(Name="ToolCutForceWhenEnd" ,DbType="float not null default 0")]
		public double ToolCutForceWhenEnd { get; set; }

		[System.Data.Linq.Mapping.Column(Name="ToolCutForceDistWhenEnd" ,DbType="float not null default 0")]
		public double ToolCutForceDistWhenEnd { get; set; }

		[System.Data.Linq.Mapping.Column(Name="RealCutTime" ,DbType="float not null default 0")]
		public double RealCutTime { get; set; }

		[System.Data.Linq.Mapping.Column(Name="ToolIsHNo" ,DbType="Bit not null default 0")]
		public bool ToolIsHNo { get; set; }

		[System.Data.Linq.Mapping.Column(Name="SumCutForceDist" ,DbType="float not null default 0")]
		public double SumCutForceDist { get; set; }

        /// <summary>
        /// 切削余裕の、加速区間と減速区間を除いた加工区間全体の平均
        /// </summary>
		[System.Data.Linq.Mapping.Column(Name="CutMarginEstValueAve" , DbType = "float not null default -1" )]
		public double CutMarginEstValueAve { get; set; }

        /// <summary>
        /// 切屑排出評価値の、加速区間と減速区間を除いた加工区間全体の評価値の平均
        /// </summary>
		[System.Data.Linq.Mapping.Column(Name="ChipDischargeEstValueSum", DbType = "float not null default -1" )]
		public double ChipDischargeEstValueSum { get; set; }

        /// <summary>
        /// 加工方式
        /// </summary>
		[System.Data.Linq.Mapping.Column( Name="EstProcessingMethod" , DbType = "int not null default 0" )]
		public GalleVio.Enums.ProcessingMethodType EstProcessingMethod { get; set; }

        /// <summary>
        /// 加工工程の加工方向
        /// </summary>
		[System.Data.Linq.Mapping.Column( Name="ProcessingDirection" , DbType = "int not null default 0" )]
		public GalleVio.Enums.ProcessingDirectionType ProcessingDirection { get; set; }
		/// <summary>
		/// These location columns are NOT NULL, and the "" initializers let a new instance be
		/// inserted without setting them first.
		/// </summary>
		[System.Data.Linq.Mapping.Column(Name="McId" ,DbType="NVarChar(50) NOT NULL")]
		public string McId { get; set; } = "";

		[System.Data.Linq.Mapping.Column(Name="Country" ,DbType="NVarChar(50) NOT NULL")]
		public string Country { get; set; } = "";

		[System.Data.Linq.Mapping.Column(Name="Company" ,DbType="NVarChar(50) NOT NULL")]
		public string Company { get; set; } = "";

		[System.Data.Linq.Mapping.Column(Name="Factory" ,DbType="NVarChar(50) NOT NULL")]
		public string Factory { get; set; } = "";

		[System.Data.Linq.Mapping.Column(Name="Building" ,DbType="NVarChar(50) NOT NULL")]
		public string Building { get; set; } = "";

		[System.Data.Linq.Mapping.Column(Name="LineName" ,DbType="NVarChar(50) NOT NULL")]
		public string LineName { get; set; } = "";

		[System.Data.Linq.Mapping.Column(Name="EquipmentName" ,DbType="NVarChar(50) NOT NULL")]
		public string EquipmentName { get; set; } = "";

		[System.Data.Linq.Mapping.Column(Name="EquipmentType" ,DbType="NVarChar(50) NOT NULL")]
		public string EquipmentType { get; set; } = "";

		[System.Data.Linq.Mapping.Column(Name="NCUnit" ,DbType="NVarChar(50) NOT NULL")]
		public string NCUnit { get; set; } = "";

		/// <summary>
		/// The column allows null but the property starts as "". CopyFrom copies G9697 itself,
		/// while G9495 is copied there only through the interface-level copy.
		/// </summary>
		[System.Data.Linq.Mapping.Column(Name="G9697" ,DbType="NVarChar(30)")]
		public string G9697 { get; set; } = "";

		[System.Data.Linq.Mapping.Column(Name="G9495" ,DbType="NVarChar(30)")]
		public string G9495 { get; set; } = "";

		/// <summary>
		/// Starts as the text "-1", although the column declares no default.
		/// </summary>
		[System.Data.Linq.Mapping.Column(Name="DataAttributeStr" , DbType = "NVarChar(1000)" )]
		public string DataAttributeStr { get; set; } = "-1";


        /// <summary>
        /// NullではなくEmptyが返る
        /// </summary>
        [NonDb]
        public List<string> ModalGCodeList
        {
            get
            {
                // ModalGCodeStr holds the codes as one comma-separated string. An empty or null
                // string yields a new empty list, never null.
                if ( ModalGCodeStr.IsNullOrEmpty().Not())
                {
                    // RemoveEmptyEntries drops the empty piece after the trailing comma the setter
                    // adds. For example "G17,G90," reads back as ["G17","G90"]. Each call returns
                    // a new list, so adding to it does not change ModalGCodeStr; assign the list
                    // back instead.
                    return ModalGCodeStr.Split( new string[] { "," } , StringSplitOptions.RemoveEmptyEntries ).ToList();
                }
                return new List<string>();
            }
            set
            {
                // A null or empty list stores "". Otherwise the items are joined with commas. An
                // item that itself contains a comma will read back as two items.
                var targetStr = value.IsNullOrEmpty() ? "" : value.JoinStr( "," );
                if ( targetStr.IsNullOrEmpty().Not() )
                {
                    // A trailing comma is appended only when something was joined, e.g.
                    // ["G17","G90"] is stored as "G17,G90," and an empty list as "".
                    targetStr += ",";
                }
                ModalGCodeStr = targetStr;
            }
        }

        [NonDb]
        public string ProcessIdentificationName
        {
            // Builds a display key from whichever of ProcessName and WorkPartsNo are non-empty, in
            // that order.
            get
            {
                var names = new List<string>();
                if ( ProcessName.IsNullOrEmpty().Not() )
                {
                    names.Add( ProcessName );
                }
                if ( WorkPartsNo.IsNullOrEmpty().Not() )
                {
                    names.Add( WorkPartsNo );
                }
                if ( names.Count > 0 )
                {
                    // For example ProcessName "OP10" and WorkPartsNo "A-1" give "OP10,A-1", and
                    // only ProcessName "OP10" gives "OP10".
                    return names.JoinStr( "," );
                }
                // When both are empty it falls back to MainPrgName, which may itself be null or
                // empty.
                return MainPrgName;
            }
        }

		/// <summary>
		/// Each constructed instance gets a new GUID string in the default hyphenated form. The
		/// Aggregate result is a new instance, so its GuId comes from this initializer unless a
		/// later copy sets it.
		/// </summary>
		[System.Data.Linq.Mapping.Column(Name="GuId" ,DbType="NVarChar(100) NOT NULL")]
		public string GuId { get; set; } = Guid.NewGuid().ToString();
        /// <summary>
        /// 切削速度
        /// </summary>
		[System.Data.Linq.Mapping.Column(Name="StandardCutSpeed" , DbType = "float NOT NULL default -1" )]
		public double StandardCutSpeed { get; set; } = -1;
        /// <summary>
        /// 回転送り
        /// </summary>
		[System.Data.Linq.Mapping.Column(Name="StandardFeedPerRev", DbType = "float NOT NULL default -1" )]
		public double StandardFeedPerRev { get; set; } = -1;
        /// <summary>
        /// 刃送り
        /// </summary>
		[System.Data.Linq.Mapping.Column(Name="StandardFeedPerCutter", DbType = "float NOT NULL default -1" )]
		public double StandardFeedPerCutter { get; set; } = -1;
        /// <summary>
        /// 送り速度
        /// </summary>
		[System.Data.Linq.Mapping.Column(Name="StandardFeedRate" , DbType = "float NOT NULL default -1" )]
		public double StandardFeedRate { get; set; } = -1;
        /// <summary>
        /// 回転数
        /// </summary>
		[System.Data.Linq.Mapping.Column(Name="StandardRpm" , DbType = "float NOT NULL default -1" )]
		public double StandardRpm { get; set; } = -1;
        /// <summary>
        /// 生成者
        /// </summary>
		[System.Data.Linq.Mapping.Column(Name="StandardCCCreator" , DbType = "NVarChar(100) NOT NULL default ''" )]
		public string StandardCCCreator { get; set; } = "";
        /// <summary>
        /// 計算上の工具長（工具先端位置）
        /// 基準面-ワーク上面
        /// 基準面-ワーク下面
        /// </summary>
		[System.Data.Linq.Mapping.Column(Name="CalcToolLength" ,DbType="Float not null Default -1" )]
		[System.ComponentModel.DefaultValue( -1d )]
		public double CalcToolLength { get; set; } = -1;
        /// <summary>
        /// 標準切削条件の工具カテゴリ
        /// </summary>
		[System.Data.Linq.Mapping.Column(Name="StToolCategory" , DbType = "Int not null default -1" )]
		public int StToolCategory { get; set; } = -1;
        /// <summary>
        /// 標準切削条件の工具サブカテゴリ
        /// </summary>
		[System.Data.Linq.Mapping.Column(Name="StToolSubcategory" , DbType = "Int not null default -1" )]
		public int StToolSubcategory { get; set; } = -1;
        /// <summary>
        /// 標準切削条件の被削材料
        /// </summary>
		[System.Data.Linq.Mapping.Column(Name="StWorkMaterial" , DbType = "Int not null default -1" )]
		public int StWorkMaterial { get; set; } = -1;
        /// <summary>
        /// 標準切削条件の仕上げ面粗さ
        /// </summary>
		[System.Data.Linq.Mapping.Column(Name="StCuttingRoughness" , DbType = "int not null default -1" )]
		public int StCuttingRoughness { get; set; } = -1;

		/// <summary>
		/// The backing column of ModalGCodeList. Its text carries the trailing comma written by the
		/// setter and is limited to 2000 characters by the column type.
		/// </summary>
		[System.Data.Linq.Mapping.Column(Name="ModalGCodeStr" , DbType = "NVarChar(2000) not null default ''" )]
		public string ModalGCodeStr { get; set; } = "";

		/// <summary>
		/// Starts at -1 in both the column default and C#, so -1 means no count was recorded.
		/// </summary>
		[System.Data.Linq.Mapping.Column(Name="MainAxisOverrideChangeCount" , DbType = "int not null default -1" )]
		public int MainAxisOverrideChangeCount { get; set; } = -1;

        [NonDb]
        public StandardCuttingCondition StandardCuttingCondition
        {
            // Each read builds a new StandardCuttingCondition from the St* and Standard* columns.
            // Changing the returned object changes nothing here; assign it back to store it.
            get
            {
                // StandardFeedRate, StandardRpm, StandardCCCreator and StandardCCCreateDate are
                // not part of this mapping, so they are neither read into the object nor changed
                // by the setter.
                return new StandardCuttingCondition()
                {
                    ToolCategory = this.StToolCategory ,
                    ToolSubcategory = this.StToolSubcategory ,
                    ToolDiaMax = this.StToolDiaMax ,
                    ToolDiaMin = this.StToolDiaMin ,
                    CutSpeed = this.StandardCutSpeed ,
                    WorkMaterial = this.StWorkMaterial ,
                    Length_DiaMax = this.StLength_DiaMax ,
                    CuttingRoughness = this.StCuttingRoughness ,
                    MmPerRev = this.StandardFeedPerRev ,
                    MmPerTooth = this.StandardFeedPerCutter ,
                    ToolChipMaker = this.StToolChipMaker ,
                    ToolModelNo = this.StToolModelNo ,
                    ToolName = this.StToolName ,
                    CutterHeadMaker = this.StCutterHeadMaker ,
                    CutterHeadModelNo = this.StCutterHeadModelNo ,
                    ToolSubstrate = this.StToolSubstrate ,
                    CutterHeadType = this.StCutterHeadType
                };
            }
            set
            {
                // Assigning null throws a NullReferenceException at the first field read below,
                // with no columns changed yet.
                var t = value;
                this.StToolCategory = t.ToolCategory;
                this.StToolSubcategory = t.ToolSubcategory;
                this.StToolDiaMax = t.ToolDiaMax;
                this.StToolDiaMin = t.ToolDiaMin;
                this.StandardCutSpeed = t.CutSpeed;
                this.StWorkMaterial = t.WorkMaterial;
                this.StLength_DiaMax = t.Length_DiaMax;
                this.StCuttingRoughness = t.CuttingRoughness;
                this.StandardFeedPerRev = t.MmPerRev;
                this.StandardFeedPerCutter = t.MmPerTooth;
                this.StToolChipMaker = t.ToolChipMaker;
                this.StToolModelNo = t.ToolModelNo;
                this.StToolName = t.ToolName;
                this.StCutterHeadMaker = t.CutterHeadMaker;
                this.StCutterHeadModelNo = t.CutterHeadModelNo;
                this.StToolSubstrate = t.ToolSubstrate;
                this.StCutterHeadType = t.CutterHeadType;
            }
        }

        /// <summary>
        /// Marked NonDb and IgnoreDataMember, so it is skipped by data-contract serialization. It
        /// is carried only in memory, e.g. through CopyFrom and Aggregate.
        /// </summary>
        [NonDb,IgnoreDataMember]
        public KeyValuePair<int,double> AutoToolLength { get; set; }

        /// <summary>
        /// Returns a new row. data1 supplies the base values and data2 the rows merged into it. A
        /// null data2 throws at Cast, which rejects a null source.
        /// </summary>
        public static LatestCuttingCondition2 Aggregate(LatestCuttingCondition2 data1, List<LatestCuttingCondition2> data2)
        {
            var newData = new LatestCuttingCondition2();
            // The copy must come before the mixin call, so the merge starts from data1's values,
            // including the members CopyFrom sets itself.
            newData.CopyFrom(data1);

            // The shared ICuttingCondition merge is handed to ICuttingConditionMixIn.Aggregate
            // with the new row, the base row and data2 as interface references.
            ICuttingConditionMixIn.Aggregate( newData, data1, data2.Cast<ICuttingCondition>().ToList() );
            // The key stays data1's, and the value is the largest of data1's and data2's values,
            // with 0 as the fallback passed to MaxOrDefault. For example data1 (3, 120.5) with
            // data2 values 118 and 125 gives (3, 125). An empty data2 gives (3, 120.5), and data1
            // (3, -1) with an empty data2 gives (3, 0).
            newData.AutoToolLength = new KeyValuePair<int, double>(data1.AutoToolLength.Key, Math.Max(data1.AutoToolLength.Value, data2.MaxOrDefault(x => x.AutoToolLength.Value, 0)));
            // Set after the mixin call, so data1's direction wins over anything that call
            // assigned. Moving this line above it would change the result.
            newData.ProcessingDirection = data1.ProcessingDirection;
            return newData;
        }

        /// <summary>
        /// Copies the ICuttingCondition data first, then the members listed below. The cast is
        /// needed: called on this class's static type, the call would bind to this same method and
        /// recurse without end.
        /// </summary>
        public void CopyFrom( LatestCuttingCondition2 data )
        {
            ((ICuttingCondition)this).CopyFrom( data );
            G9697 = data.G9697;
            // KeyValuePair is a struct, so the pair is copied by value and later changes to data's
            // AutoToolLength do not reach this row.
            AutoToolLength = data.AutoToolLength;

            // These tool members are set here directly after the interface-level copy, so their
            // values from data are the ones this row keeps.
            CutterCount = data.CutterCount;
            ToolDiameter = data.ToolDiameter;
            SetLength = data.SetLength;
            NoseR = data.NoseR;
            AngleHeadEnabled = data.AngleHeadEnabled;
        }
	}
}
