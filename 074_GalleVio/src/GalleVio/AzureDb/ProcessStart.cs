using System;
using System.Linq;
using System.Data.Linq.Mapping;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// Row of the ProcessStart table; its columns are the ones its query-builder map (TableUtil.cs) names.
    /// </summary>
    [Table(Name = "ProcessStart")]
    public partial class ProcessStart
    {
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime StartDate { get; set; }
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
        public string OperatorName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkerId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string LinkExcelName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ProcessName { get; set; } = "";
        [Column(DbType = "Bit NOT NULL")]
        public bool PartNumComment { get; set; }
        [Column(DbType = "Bit NOT NULL")]
        public bool PartNameComment { get; set; }
        [Column(DbType = "Bit NOT NULL")]
        public bool ProcessComment { get; set; }
        [Column(DbType = "Bit NOT NULL")]
        public bool MaterialComment { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkPartsNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkPartsName { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int CommentCount { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Material { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string HeatTreatmentSymbol { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string MainPrgNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string DataAttributeStr { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int SystemNo { get; set; }
    }
}

namespace GalleVio.AzureDb
{
    public partial class ProcessStart : AutomaticProductionLoads.IProcessInfo
    {
        public string PartsNum => WorkPartsNo;
        public string MainProgramName => MainPrgNo;

        /// <summary>The parts number, its name and the process (the ones set), joined by separator</summary>
        public string GetProcessStrWithPartsName(string separator) =>
            string.Join(separator, new[] { WorkPartsNo, WorkPartsName, ProcessName }.Where(x => !string.IsNullOrEmpty(x)));

        /// <summary>The process as one line: main program, parts number and name, process name (the ones set)</summary>
        public string GetProcessStr() => string.Join(" ", new[] { MainPrgNo, WorkPartsNo, WorkPartsName, ProcessName }.Where(x => !string.IsNullOrEmpty(x)));
    }
}
