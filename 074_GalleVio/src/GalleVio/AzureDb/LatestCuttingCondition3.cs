/*
 * Maps one row of the LatestCuttingCondition3 table to a LINQ to SQL entity holding a single
 * cutting condition record. The record covers plant and equipment identity strings, commanded and
 * measured spindle and feed values, program position, tool and cutter-head data, and a block of
 * St/Standard columns that together form a standard cutting condition. Several NOT NULL columns
 * carry property initializers equal to their column default, so a freshly built instance already
 * holds those values. Properties marked NonDb are computed views over stored columns or in-memory
 * state. Aggregate and CopyFrom build merged records by copying a base record and delegating the
 * shared cutting-condition fields to ICuttingConditionMixIn.
 */
using Ralvero.Common.Data;
using GalleVio.Enums;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.Linq.Mapping;
using System.Linq;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace GalleVio.AzureDb
{
     /// <summary>
     /// Binds the class to the LatestCuttingCondition3 table; each property with a Column attribute
     /// becomes one column, using the declared DbType.
     /// </summary>
     [Table(Name = "LatestCuttingCondition3")]
    public class LatestCuttingCondition3 : IMessageData, ICuttingCondition
    {
        /// <summary>
        /// A constant tag that identifies this message as a cutting condition; it has no backing
        /// column and ignores any stored data.
        /// </summary>
        [NonDb]
        public MessageType MessageType => MessageType.CuttingCondition;

        /// <summary>
        /// The NOT NULL identity columns start as empty strings, so a new instance never inserts a
        /// null McId, Country, Company, Factory, Building, LineName, EquipmentName, EquipmentType
        /// or NCUnit.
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
        /// Process values from here on are nullable doubles, so an unset value is written as NULL
        /// rather than 0.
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

        [Column(Name = "MainPrgName", DbType = "NVarChar(100)")]
        public string MainPrgName { get; set; }

        /// <summary>
        /// G9697 and G9495 start as empty strings even though their columns allow NULL; CopyFrom
        /// copies G9697 explicitly.
        /// </summary>
        [Column(Name = "G9697", DbType = "NVarChar(30)")]
        public string G9697 { get; set; } = "";

        [Column(Name = "G9495", DbType = "NVarChar(30)")]
        public string G9495 { get; set; } = "";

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
        /// Has no initializer, so a new instance holds 0 here rather than the column default of -1
        /// unless a value is assigned; the same applies to ToolSubcategory, ToolChipMaker,
        /// ToolSubstrate and CutterHeadMaker.
        /// </summary>
        [Column(Name = "ToolCategory", DbType = "Int not null default -1")]
        public int ToolCategory { get; set; }

        [Column(Name = "ToolSubcategory", DbType = "Int not null default -1")]
        public int ToolSubcategory { get; set; }

        /// <summary>
        /// The St-prefixed columns start at -1 (or an empty string) to match their NOT NULL
        /// defaults; they are read and written as a group through StandardCuttingCondition.
        /// </summary>
        [Column(Name = "StToolCategory", DbType = "Int not null default -1")]
        public int StToolCategory { get; set; } = -1;

        [Column(Name = "StToolSubcategory", DbType = "Int not null default -1")]
        public int StToolSubcategory { get; set; } = -1;

        [Column(Name = "StWorkMaterial", DbType = "Int not null default -1")]
        public int StWorkMaterial { get; set; } = -1;

        [Column(Name = "StCuttingRoughness", DbType = "int not null default -1")]
        public int StCuttingRoughness { get; set; } = -1;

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

        /// <summary>
        /// Non-nullable, so a new instance stores false, matching the column default of 0.
        /// </summary>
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

        [Column(Name = "HolderModelNo", DbType = "NVarChar(100)")]
        public string HolderModelNo { get; set; }

        [Column(Name = "ArborModelNo", DbType = "NVarChar(100)")]
        public string ArborModelNo { get; set; }

        [Column(Name = "ConnectionArborDia", DbType = "Float")]
        public double ConnectionArborDia { get; set; }

        /// <summary>
        /// Starts as the string "-1" rather than null or empty.
        /// </summary>
        [Column(Name = "DataAttributeStr", DbType = "NVarChar(1000)")]
        public string DataAttributeStr { get; set; } = "-1";

        /// <summary>
        /// Each new instance gets a fresh GUID string, including the empty result object that
        /// Aggregate creates.
        /// </summary>
        [Column(Name = "GuId", DbType = "NVarChar(100) NOT NULL")]
        public string GuId { get; set; } = Guid.NewGuid().ToString();

        [Column(Name = "UpdateDate", DbType = "datetime2")]
        public DateTime UpdateDate { get; set; }

        [Column(Name = "ProcessBeginDate", DbType = "datetime2")]
        public DateTime ProcessBeginDate { get; set; }

        [Column(Name = "WorkId", DbType = "NVarChar(100)")]
        public string WorkId { get; set; }

        [Column(Name = "ToolId", DbType = "NVarChar(100)")]
        public string ToolId { get; set; }

        [Column(Name = "MeasWorkRev", DbType = "float")]
        public double? MeasWorkRev { get; set; }

        [Column(Name = "MeasToolRev", DbType = "float")]
        public double? MeasToolRev { get; set; }

        [Column(Name = "MeasCutRate", DbType = "float")]
        public double? MeasCutRate { get; set; }

        [Column(Name = "MeasFeedRate", DbType = "float")]
        public double? MeasFeedRate { get; set; }

        [Column(Name = "MeasRoundFeedRate", DbType = "float")]
        public double? MeasRoundFeedRate { get; set; }

        [Column(Name = "MeasCutterFeedRate", DbType = "float")]
        public double? MeasCutterFeedRate { get; set; }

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

        /// <summary>
        /// The Standard values start at -1, matching their NOT NULL defaults; StandardCutSpeed,
        /// StandardFeedPerRev and StandardFeedPerCutter are also carried by
        /// StandardCuttingCondition, while StandardFeedRate and StandardRpm are not.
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

        [Column(Name = "StandardCCCreator", DbType = "NVarChar(100) NOT NULL default ''")]
        public string StandardCCCreator { get; set; } = "";

        /// <summary>
        /// Gives XmlSerializer a string form of StandardCCCreateDate, because the DateTimeOffset
        /// property itself is excluded from XML.
        /// </summary>
        [XmlElement("StandardCCCreateDate")]
        [NonDb]
        public string StandardCCCreateDateForXml
        {
            // Uses the round-trip "o" format, so the offset is kept; the initial value is written
            // as "2000-01-01T00:00:00.0000000+00:00".
            get { return StandardCCCreateDate.ToString("o"); }
            set
            {
                DateTimeOffset dt;
                // If the text is null or cannot be parsed, the value falls back to a default
                // DateTimeOffset (year 1 with zero offset), not to the year-2000 initializer of
                // the property.
                if (!DateTimeOffset.TryParse(value, out dt))
                    dt = new DateTimeOffset();

                StandardCCCreateDate = dt;
            }
        }

        /// <summary>
        /// The column has a NOT NULL default, and the property initializer holds the same instant
        /// with a zero offset, so new rows and new instances agree.
        /// </summary>
        [Column(Name = "StandardCCCreateDate", DbType = "datetimeoffset(7) NOT NULL DEFAULT '2000-01-01 00:00:00'")]
        [XmlIgnore]
        public DateTimeOffset StandardCCCreateDate { get; set; } = new DateTimeOffset(2000, 1, 1, 0, 0, 0, TimeSpan.Zero);

        /// <summary>
        /// The -1 initializer matches the column default, and DefaultValue tells XmlSerializer to
        /// omit the element when the value is still -1.
        /// </summary>
        [Column(Name = "CalcToolLength", DbType = "Float not null Default -1")]
        [DefaultValue(-1d)]
        public double CalcToolLength { get; set; } = -1;

        /// <summary>
        /// Starts at 0, the column default, like the following StTool diameter, cut-force and
        /// potential columns.
        /// </summary>
        [Column(Name = "ImpPotential", DbType = "float NOT NULL default 0")]
        public double ImpPotential { get; set; }

        [Column(Name = "StToolDiaMin", DbType = "float not null default 0")]
        public double StToolDiaMin { get; set; }

        [Column(Name = "StToolDiaMax", DbType = "float not null default 0")]
        public double StToolDiaMax { get; set; }

        [Column(Name = "StLength_DiaMax", DbType = "float not null default -1")]
        public double StLength_DiaMax { get; set; } = -1;

        [Column(Name = "StCutterHeadType", DbType = "int not null default 0")]
        public int StCutterHeadType { get; set; }

        [Column(Name = "PotentialAirCut", DbType = "float not null default 0")]
        public double PotentialAirCut { get; set; }

        [Column(Name = "ToolCutForceWhenEnd", DbType = "float not null default 0")]
        public double ToolCutForceWhenEnd { get; set; }

        [Column(Name = "ToolCutForceDistWhenEnd", DbType = "float not null default 0")]
        public double ToolCutForceDistWhenEnd { get; set; }

        /// <summary>
        /// The Column attribute gives no Name, so LINQ to SQL uses the property name RealCutTime as
        /// the column name.
        /// </summary>
        [Column(DbType = "float not null default 0")]
        public double RealCutTime { get; set; }

        [Column(Name = "ToolIsHNo", DbType = "Bit not null default 0")]
        public bool ToolIsHNo { get; set; }

        [Column(Name = "SumCutForceDist", DbType = "float not null default 0")]
        public double SumCutForceDist { get; set; }

        [Column(Name = "CutMarginEstValueAve", DbType = "float not null default -1")]
        public double CutMarginEstValueAve { get; set; } = -1;

        [Column(Name = "ChipDischargeEstValueSum", DbType = "float not null default -1")]
        public double ChipDischargeEstValueSum { get; set; } = -1;

        /// <summary>
        /// Stored as the enum's underlying int; the column default 0 corresponds to the enum member
        /// whose value is 0.
        /// </summary>
        [Column(Name = "EstProcessingMethod", DbType = "int not null default 0")]
        public ProcessingMethodType EstProcessingMethod { get; set; }

        [Column(Name = "ProcessingDirection", DbType = "int not null default 0")]
        public ProcessingDirectionType ProcessingDirection { get; set; }

        /// <summary>
        /// Holds the modal G codes as one comma-separated string that ends with a trailing comma;
        /// ModalGCodeList reads and writes it.
        /// </summary>
        [Column(Name = "ModalGCodeStr", DbType = "NVarChar(2000) not null default ''")]
        public string ModalGCodeStr { get; set; } = "";

        [NonDb]
        public List<string> ModalGCodeList
        {
            // Splits on commas and drops empty entries, so "G00,G17," gives ["G00","G17"]; a null
            // or empty string gives an empty list. Each read builds a new list, so callers must
            // assign a list back to change the stored string.
            get => StringMixIn.IsNullOrEmpty(ModalGCodeStr) ? new List<string>() : ModalGCodeStr.Split(new[] { "," }, StringSplitOptions.RemoveEmptyEntries).ToList();
            set
            {
                // Joins the items with commas and appends a trailing comma when the result is
                // non-empty, so ["G00","G17"] becomes "G00,G17,". A null or empty list stores an
                // empty string.
                var tmp = ICollectionMixIn.IsNullOrEmpty(value) ? "" : value.JoinStr(",");
                if (!StringMixIn.IsNullOrEmpty(tmp)) tmp += ",";
                ModalGCodeStr = tmp;
            }
        }

        /// <summary>
        /// -1 is the initial value and the column default, used until a count is set.
        /// </summary>
        [Column(Name = "MainAxisOverrideChangeCount", DbType = "int not null default -1")]
        public int MainAxisOverrideChangeCount { get; set; } = -1;

        /// <summary>
        /// Builds a display key for the process from ProcessName and WorkPartsNo.
        /// </summary>
        [NonDb]
        public string ProcessIdentificationName
        {
            get
            {
                // Collects ProcessName and WorkPartsNo, skipping any that are null or empty. With
                // ProcessName "OP10" and WorkPartsNo "A-1", the result is "OP10,A-1"; with only
                // ProcessName it is "OP10".
                var r = new List<string>();
                if (!StringMixIn.IsNullOrEmpty(ProcessName)) r.Add(ProcessName);
                if (!StringMixIn.IsNullOrEmpty(WorkPartsNo)) r.Add(WorkPartsNo);
                if (r.Count > 0)
                    return r.JoinStr(",");
                // Falls back to the main program name only when both parts are missing; this can
                // return null because MainPrgName has no initializer.
                return MainPrgName;
            }
        }

        [NonDb]
        public StandardCuttingCondition StandardCuttingCondition
        {
            // Each read builds a new object from 17 St/Standard columns, so changing a property on
            // the returned object does not update this record; assign a whole object back instead.
            get => new StandardCuttingCondition
            {
                ToolCategory = StToolCategory,
                ToolSubcategory = StToolSubcategory,
                ToolDiaMax = StToolDiaMax,
                ToolDiaMin = StToolDiaMin,
                CutSpeed = StandardCutSpeed,
                WorkMaterial = StWorkMaterial,
                Length_DiaMax = StLength_DiaMax,
                CuttingRoughness = StCuttingRoughness,
                MmPerRev = StandardFeedPerRev,
                MmPerTooth = StandardFeedPerCutter,
                ToolChipMaker = StToolChipMaker,
                ToolModelNo = StToolModelNo,
                ToolName = StToolName,
                CutterHeadMaker = StCutterHeadMaker,
                CutterHeadModelNo = StCutterHeadModelNo,
                ToolSubstrate = StToolSubstrate,
                CutterHeadType = StCutterHeadType,
            };

            // Copies the same 17 members back into their St/Standard columns, which keeps the
            // getter and setter symmetric.
            set
            {
                StToolCategory = value.ToolCategory;
                StToolSubcategory = value.ToolSubcategory;
                StToolDiaMax = value.ToolDiaMax;
                StToolDiaMin = value.ToolDiaMin;
                StandardCutSpeed = value.CutSpeed;
                StWorkMaterial = value.WorkMaterial;
                StLength_DiaMax = value.Length_DiaMax;
                StCuttingRoughness = value.CuttingRoughness;
                StandardFeedPerRev = value.MmPerRev;
                StandardFeedPerCutter = value.MmPerTooth;
                StToolChipMaker = value.ToolChipMaker;
                StToolModelNo = value.ToolModelNo;
                StToolName = value.ToolName;
                StCutterHeadMaker = value.CutterHeadMaker;
                StCutterHeadModelNo = value.CutterHeadModelNo;
                StToolSubstrate = value.ToolSubstrate;
                StCutterHeadType = value.CutterHeadType;
            }
        }

        /// <summary>
        /// Kept only in memory: NonDb and IgnoreDataMember keep it out of the table and out of
        /// data-contract serialization. It reaches other instances only through CopyFrom and
        /// Aggregate.
        /// </summary>
        [NonDb]
        [IgnoreDataMember]
        public KeyValuePair<int, double> AutoToolLength { get; set; }

        /// <summary>
        /// Merges a base record with a list of related records into a new instance; data1 and data2
        /// must not be null.
        /// </summary>
        public static LatestCuttingCondition3 Aggregate(LatestCuttingCondition3 data1, List<LatestCuttingCondition3> data2)
        {
            var result = new LatestCuttingCondition3();
            // Copies data1 first, so any field that the mixin's Aggregate leaves untouched keeps
            // data1's value.
            result.CopyFrom(data1);
            // Passes data1 and data2 to the shared mixin merge, which operates on the interface
            // type, so the list is cast to ICuttingCondition.
            ICuttingConditionMixIn.Aggregate(result, data1, data2.Cast<ICuttingCondition>().ToList());
            // Keeps data1's key and takes the largest value among data1 and the list; an empty
            // list counts as 0. For example, values 120 with [80, 150] give 150, while 120 with []
            // gives 120, and -5 with [] gives 0.
            result.AutoToolLength = new KeyValuePair<int, double>(data1.AutoToolLength.Key, Math.Max(data1.AutoToolLength.Value, data2.MaxOrDefault(x => x.AutoToolLength.Value, 0d)));
            // Runs after the mixin merge, so the result always carries data1's ProcessingDirection
            // whatever the merge produced.
            result.ProcessingDirection = data1.ProcessingDirection;
            return result;
        }

        /// <summary>
        /// Copies the interface-level fields through the mixin, then also copies G9697,
        /// AutoToolLength, CutterCount, ToolDiameter, SetLength, NoseR and AngleHeadEnabled from
        /// data.
        /// </summary>
        public void CopyFrom(LatestCuttingCondition3 data)
        {
            ICuttingConditionMixIn.CopyFrom(this, data);
            G9697 = data.G9697;
            AutoToolLength = data.AutoToolLength;
            CutterCount = data.CutterCount;
            ToolDiameter = data.ToolDiameter;
            SetLength = data.SetLength;
            NoseR = data.NoseR;
            AngleHeadEnabled = data.AngleHeadEnabled;
        }
    }
}
