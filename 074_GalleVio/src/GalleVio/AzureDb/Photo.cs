using System;
using System.Data.Linq.Mapping;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// Row of the Photo table; its columns are the ones its query-builder map (TableModel.cs) names.
    /// </summary>
    [Table(Name = "Photo")]
    public partial class Photo
    {
        [Column(DbType = "NVarChar(1024) NOT NULL", IsPrimaryKey = true)]
        public string Id { get; set; } = "";
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime Date { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string OperationType { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Material { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string HeatTreatmentSymbol { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkPartsName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkPartsNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ProcessName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string MainPrgNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PrgNo { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int ToolNo { get; set; } = -1;
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ToolName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ToolType { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int ToolCategory { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int ToolSubCategory { get; set; }
        [Column(DbType = "Float")]
        public double? ToolDiameter { get; set; }
        [Column(DbType = "Int")]
        public int? CutterCount { get; set; }
        [Column(DbType = "Float")]
        public double? ToolLength { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double ToolCutDist { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double SumProcessTime { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int WorkNum { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double CutForceIntegralValue { get; set; }
        [Column(DbType = "DateTime2")]
        public DateTime? CuttingChipsChangeDate { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PauseFactor { get; set; } = "";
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
        [Column(DbType = "Int NOT NULL")]
        public int SystemNo { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string EquipmentType { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string MachineType { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string IpAddress { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WirelessIpAddress { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string LoggerVersion { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PcName { get; set; } = "";
        [Column(DbType = "Bit NOT NULL")]
        public bool TorquePresence { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int ProcessEndType { get; set; }
        [Column(DbType = "Bit NOT NULL")]
        public bool ToolPresence { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PhotoIpAddress { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PhotoWirelessIpAddress { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PhotoLoggerVersion { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PhotoPcName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string CameraName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string CameraDeviceName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string CameraIpAddress { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WhenMacroChanged { get; set; } = "";
        [Column(DbType = "Int")]
        public int? MacroNo { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WhenProcessEnd { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WhenPause { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WhenAlarm { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WhenAiAlarm { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WhenDataChanged { get; set; } = "";
        [Column(DbType = "Bit NOT NULL")]
        public bool IsToolNoLinkage { get; set; }
        [Column(DbType = "Bit NOT NULL")]
        public bool IsMovie { get; set; }
        [Column(DbType = "Float")]
        public double? MovieSec { get; set; }
        [Column(DbType = "Float")]
        public double? Gain { get; set; }
        [Column(DbType = "Float")]
        public double? Exposure { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Resolution { get; set; } = "";
        [Column(DbType = "Bit NOT NULL")]
        public bool IsDriveRecorder { get; set; }
        [Column(DbType = "Float")]
        public double? DriveRecorderSec { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string DataAttributeStr { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string RemoteMcId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string FileName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string DriveRecorderFileName { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int CameraIndex { get; set; }
        [Column(DbType = "Int")]
        public int? PrgRow { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string AlarmContent { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string AlarmNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string JudgeFileNamesStr { get; set; } = "";
        [Column(DbType = "Bit")]
        public bool? ToolWearJudgeOk { get; set; }
        [Column(DbType = "Int")]
        public int? ToolWearDetectPixel { get; set; }
        [Column(DbType = "Int")]
        public int? ToolWearPixelThreshold { get; set; }
        [Column(DbType = "Int")]
        public int? ToolWearBinarizationThreshold { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ToolWearConfigName { get; set; } = "";
        [Column(DbType = "Bit")]
        public bool? ChipDetectionJudgeOk { get; set; }
        [Column(DbType = "Int")]
        public int? ChipDetectionEdgeCount { get; set; }
        [Column(DbType = "Int")]
        public int? ChipDetectionEdgeThreshold1 { get; set; }
        [Column(DbType = "Int")]
        public int? ChipDetectionEdgeThreshold2 { get; set; }
        [Column(DbType = "Int")]
        public int? ChipDetectionDivision { get; set; }
        [Column(DbType = "Int")]
        public int? ChipDetectionChipThresholdPer { get; set; }
        [Column(DbType = "Int")]
        public int? ChipDetectionMeshThresholdPer { get; set; }
        [Column(DbType = "Int")]
        public int? ChipDetectionNgMeshPer { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ChipDetectionConfigName { get; set; } = "";
        [Column(DbType = "Bit")]
        public bool? AiAlarmJudgeOk { get; set; }
        [Column(DbType = "Float")]
        public double? AiAlarmPatchcoreAnomaly { get; set; }
        [Column(DbType = "Float")]
        public double? AiAlarmMaxAnomaly { get; set; }
        [Column(DbType = "Float")]
        public double? AiAlarmAverageAnomaly { get; set; }
        [Column(DbType = "Int")]
        public int? AiAlarmAnomalyPixelCount { get; set; }
        [Column(DbType = "Int")]
        public int? AiAlarmPixelAnomalyThreshold { get; set; }
        [Column(DbType = "Int")]
        public int? AiAlarmAbnormalPixelCountThreshold { get; set; }
        [Column(DbType = "Float")]
        public double? AiAlarmSamplingPer { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string AiAlarmSizeAttenuationStr { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string AiAlarmConfigName { get; set; } = "";
    }
}
