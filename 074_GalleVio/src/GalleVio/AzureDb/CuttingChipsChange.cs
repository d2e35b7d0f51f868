using System;
using System.Data.Linq.Mapping;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// Row of the CuttingChipsChange table; its columns are the ones its query-builder map (ModelsTables.cs) names.
    /// </summary>
    [Table(Name = "CuttingChipsChange")]
    public partial class CuttingChipsChange
    {
        [Column(DbType = "DateTime NOT NULL")]
        public DateTime Date { get; set; }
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
        public int ToolNo { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ToolName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ToolType { get; set; } = "";
        [Column(DbType = "Float NOT NULL")]
        public double WearDist { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkPartsNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ProcessName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PartsName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ProgramName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string DataAttributeStr { get; set; } = "";
        [Column(DbType = "Float NOT NULL")]
        public double SumProcessTime { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int WorkNum { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double CutForceIntegralValue { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int ToolCategory { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int ToolSubCategory { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double CutForceDistanceIntegralValue { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int ResetType { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ResetUserName { get; set; } = "";
    }
}
