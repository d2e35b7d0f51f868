using System;
using System.Collections.Generic;
using EvlaTix.KMLib.Enums;
using System.Data.Linq.Mapping;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// Row of the WelderAbnormalDetData table; its columns are the ones its query-builder map (Entities.cs) names.
    /// </summary>
    [Table(Name = "WelderAbnormalDetData")]
    public partial class WelderAbnormalDetData
    {
        [Column(DbType = "NVarChar(1024) NOT NULL", IsPrimaryKey = true)]
        public string Id { get; set; } = "";
        [Column(DbType = "DateTimeOffset NOT NULL")]
        public DateTimeOffset ProcessStartDate { get; set; }
        [Column(DbType = "DateTimeOffset NOT NULL")]
        public DateTimeOffset ProcessEndDate { get; set; }
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime WriteDate { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PartsNumber { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PartsName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ProcessName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PcName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string McId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Country { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Company { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Factory { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Building { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string LineName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string EquipmentName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WeldingPowerSupply { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WireName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WireDiameter { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WireType { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Gas { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ProtrudingLength { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string TorchName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WelderSerialNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string SetCurrent { get; set; } = "";
        [Column(DbType = "Float NOT NULL")]
        public double SetVolt { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WvFreq { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string SensAimZ { get; set; } = "";
        [Column(DbType = "Float NOT NULL")]
        public double WelderCurrentAve { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WelderCurrentStDev { get; set; } = "";
        [Column(DbType = "Float NOT NULL")]
        public double WelderVoltAve { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WelderVoltStDev { get; set; } = "";
        [Column(DbType = "Float NOT NULL")]
        public double LoadCurrentAve { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string LoadCurrentStDev { get; set; } = "";
        [Column(DbType = "Float NOT NULL")]
        public double SensAddSetCurrent { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double FeedLoadPreValue { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string CurrentDiff { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string VoltDiff { get; set; } = "";
        [Column(DbType = "Float NOT NULL")]
        public double LoadCurrentDiff { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string CurrentAbnormalLv { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string VoltAbnormalLv { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string LoadAbnormalLv { get; set; } = "";

        /// <summary>The trends whose abnormality level each row holds: current, voltage and feed load</summary>
        public static List<CutResultTrendType> AbnormalLvTypes { get; } = new List<CutResultTrendType>
        {
            CutResultTrendType.WelderAbnormalLvCurrent, CutResultTrendType.WelderAbnormalLvVolt, CutResultTrendType.WelderAbnormalLvLoadCurrent,
        };

        /// <summary>The row's abnormality level of each of <see cref="AbnormalLvTypes"/> ("Lv2" or "2"; empty is Lv0)</summary>
        [System.Runtime.Serialization.IgnoreDataMember]
        public Dictionary<CutResultTrendType, WelderAbnormalLvType> AbnormalLv => new Dictionary<CutResultTrendType, WelderAbnormalLvType>
        {
            { CutResultTrendType.WelderAbnormalLvCurrent, ParseLv(CurrentAbnormalLv) },
            { CutResultTrendType.WelderAbnormalLvVolt, ParseLv(VoltAbnormalLv) },
            { CutResultTrendType.WelderAbnormalLvLoadCurrent, ParseLv(LoadAbnormalLv) },
        };

        static WelderAbnormalLvType ParseLv(string lv) =>
            string.IsNullOrWhiteSpace(lv) ? WelderAbnormalLvType.Lv0 : (WelderAbnormalLvType)Enum.Parse(typeof(WelderAbnormalLvType), lv.Trim(), true);
    }
}
