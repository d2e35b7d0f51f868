//==================================================
// Pipeテーブルクラス
//
// 2020/08/11
//==================================================
using System;
using System.Data.Linq;
using System.Data.Linq.Mapping;
using Ralvero.Valvario.KMS.LinqToSql;
using GalleVio.Ai;
using GalleVio.Enums;

namespace Ralvero.Valvario.KMS.LinqToSql
{
    /// <summary>
    /// LINQ to SQL entity for the AiMultiAutoLearnings table. The learning config and info objects
    /// are stored as config strings and rebuilt through the Get and Set pairs.
    /// </summary>
    [Table(Name = "AiMultiAutoLearnings")]
    public class AiMultiAutoLearning
    {
        /// <summary>
        /// Stored in a non-null int column with default 0, so the enum maps through its integer
        /// values.
        /// </summary>
        [Column(DbType = "int NOT NULL DEFAULT 0")]
        public AutoLearningState State { get; set; }

        /// <summary>
        /// Each call parses ConfigStr into a new object, so edits to the result reach the row only
        /// through SetConfig. GetInfo and SetInfo follow the same rule for InfoStr.
        /// </summary>
        public MultiAutoLearningConfig GetConfig()
        {
            MultiAutoLearningConfig cfg = new MultiAutoLearningConfig();
            cfg.FromConfigString(ConfigStr);
            return cfg;
        }

        public void SetConfig(MultiAutoLearningConfig config)
        {
            ConfigStr = config.ToConfigString();
        }

        public MultiAutoLearningInfo GetInfo()
        {
            MultiAutoLearningInfo info = new MultiAutoLearningInfo();
            info.FromConfigString(InfoStr);
            return info;
        }

        public void SetInfo(MultiAutoLearningInfo info)
        {
            InfoStr = info.ToConfigString();
        }

        /// <summary>
        /// New rows get a fresh Guid in "N" format, which is 32 hex digits without hyphens and fits
        /// the 128-character key column.
        /// </summary>
        [Column(DbType = "NVarChar(128) NOT NULL", IsPrimaryKey = true)]
        public string Id { get; set; } = Guid.NewGuid().ToString("N");

        [Column(DbType = "NVarChar(128) NOT NULL DEFAULT ''")]
        public string CreatorLoginId { get; set; } = "";

        [Column(DbType = "NVarChar(MAX) NOT NULL DEFAULT ''")]
        public string ConfigStr { get; set; } = "";

        [Column(DbType = "NVarChar(MAX) NOT NULL DEFAULT ''")]
        public string InfoStr { get; set; } = "";

        [Column(DbType = "NVarChar(MAX) NOT NULL DEFAULT ''")]
        public string LoginInfoStr { get; set; } = "";
    }
}
