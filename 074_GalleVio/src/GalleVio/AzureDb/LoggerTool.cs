using System;
using System.Data.Linq.Mapping;
using GalleVio;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// Row of the LoggerTool table; its columns are the ones its query-builder map (LoggerTool.cs) names.
    /// </summary>
    [Table(Name = "LoggerTool")]
    public partial class LoggerTool
    {
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ToolNo { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int PathNo { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string McId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PartsNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ProcessName { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int ToolCategory { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int ToolSubCategory { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int CutterCount { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double Dia { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int Maker { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ModelNo { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int Substrate { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public ProcessType ProcessType { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double NoseR { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int HeadType { get; set; }
        [Column(DbType = "Bit NOT NULL")]
        public bool AngleHeadEnabled { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double LifeTime { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int LifeCount { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int CutterHeadMaker { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string CutterHeadNum { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string HolderNum { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ArborNum { get; set; } = "";
        [Column(DbType = "Float NOT NULL")]
        public double ConnectionArborDia { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ViewerEdited { get; set; } = "";
        [Column(DbType = "DateTime2")]
        public DateTime? UpdateTime { get; set; }
        [Column(DbType = "Int NOT NULL", IsPrimaryKey = true)]
        public int ID { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ToolName { get; set; } = "";
        [Column(DbType = "Float NOT NULL")]
        public double ToolLength { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double ProcessTime { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double ProcessLength { get; set; }
        [Column(DbType = "Bit NOT NULL")]
        public bool IsUsedTool { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double CutForceIntegralValue { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double LifeCutForceSum { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double CutForceDistanceIntegralValue { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double LifeCutForceDistSum { get; set; }
        [Column(DbType = "Bit NOT NULL")]
        public bool IsHNo { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int ToolLifeMacroNo { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int ToolLifeResetMacroNo { get; set; }
    }
}
