using System;
using System.Data.Linq.Mapping;
using GalleVio.Ai;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// Row of the AiAlarm table; its columns are the ones its query-builder map (TableUtil.cs) names.
    /// </summary>
    [Table(Name = "AiAlarm")]
    public partial class AiAlarm
    {
        [Column(DbType = "Float")]
        public double? TrendReferenceAvg { get; set; }
        [Column(DbType = "Float")]
        public double? TrendComparisonAvg { get; set; }
        [Column(DbType = "Float")]
        public double? TrendAvgChangeRate { get; set; }
        [Column(DbType = "Float")]
        public double? TrendReferenceSd { get; set; }
        [Column(DbType = "Float")]
        public double? TrendComparisonSd { get; set; }
        [Column(DbType = "Float")]
        public double? TrendSdChangeRate { get; set; }
        [Column(DbType = "Float")]
        public double? TrendEffectSize { get; set; }
        [Column(DbType = "Float")]
        public double? MaxWaveMatch { get; set; }
        [Column(DbType = "Float")]
        public double? ZeroCorrectionValue { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL", IsPrimaryKey = true)]
        public string Id { get; set; } = "";
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime StartDate { get; set; }
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime EndDate { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkPartsNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkPartsName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ProcessName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string MainPrgNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkId { get; set; } = "";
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
        public string EquipmentType { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PcName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkerId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string RowDisplayName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string LearningResultName { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int LearningResultNo { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string LearningResultId { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int ToolNo { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double AbnormalThreshold { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double MaxAbnormalValue { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double AvgAbnormalValue { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string MachineType { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string IpAddress { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WirelessIpAddress { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string LoggerVersion { get; set; } = "";
        [Column(DbType = "Bit NOT NULL")]
        public bool TorquePresence { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int ProcessEndType { get; set; }
        [Column(DbType = "Bit NOT NULL")]
        public bool ToolPresence { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string DataAttributeStr { get; set; } = "";
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime ProcessBeginDate { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public AiAlarmResultType ResultType { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public SrcDataType SrcDataType { get; set; }
        [Column(DbType = "Bit NOT NULL")]
        public bool IsMachineDiagnosis { get; set; }
    }
}
