using System;
using System.Data.Linq.Mapping;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// Row of the CycleTimeAnalysisHistoryData table; its columns are the ones its query-builder map (Entities.cs) names.
    /// </summary>
    [Table(Name = "CycleTimeAnalysisHistoryData")]
    public partial class CycleTimeAnalysisHistoryData : AutomaticProductionLoads.IProcessInfo
    {
        [NonDb]
        public string MainProgramName => MainPrgName;
        [Column(DbType = "NVarChar(1024) NOT NULL", IsPrimaryKey = true)]
        public string Id { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string McId { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int PathNo { get; set; }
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
        public string MachineryName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string MainPrgName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PartsNum { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PartsName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ProcessName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkMaterial { get; set; } = "";
        [Column(DbType = "Float NOT NULL")]
        public double ProcessTimeMid { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double FastFeedTimeMid { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double AtcApcTimeMid { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double PauseTimeAve { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double AutomaticTimeScaleFactor { get; set; }
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime WriteDate { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string DataAttributeStr { get; set; } = "";
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime AggregateMonth { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double VolumeCountSum { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double CycleTimeMedian { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double ProductionLoad { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double ToolPotentialSum { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double ToolPotentialMedian { get; set; }
        [Column(DbType = "Int")]
        public int? LoadEqualizeCount { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double LoadEqualizePotentialSum { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double LoadEqualizePotentialMedian { get; set; }
        [Column(DbType = "Bit NOT NULL")]
        public bool TapFastExtractionEnabled { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double TapFastExtractionValueSum { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double TapFastExtractionValueMedian { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double AirCutPotentialSum { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double AirCutPotentialMedian { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double PauseTimeSum { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double PauseTimeMedian { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double ChipRemovePauseTimeSum { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double ChipRemovePauseTimeMedian { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double PotentialPositionerParallelSum { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double PotentialPositionerParallelMid { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double PotentialSearch40Sum { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double PotentialSearch40Mid { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double ToolPotentialResultSum { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double EqPotentialResultSum { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double TapPotentialResultSum { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int ChipFragPrgCount { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double ChatterVibrationPotentialSum { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double ChatterVibrationPotentialMid { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double ChipFragmentPotentialSum { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double ChipFragmentPotentialMid { get; set; }
    }
}
