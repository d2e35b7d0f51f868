/*
 * Maps one cycle-time analysis record to the CycleTimeAnalysisInfo table: a machine and path, its
 * location and part fields, the time components, evaluation scores and potential values.
 * EqualsProcessInfo tells whether two records describe the same production target, and
 * IsDeleteData whether a stored record falls under a deletion request. CopyEditData and the
 * CopyFromCycleTimeData extension copy the descriptive and timing fields from another record;
 * CopyEditData also copies UpdateDate and merges attribute codes. DataAttributeStr keeps the
 * attribute codes as comma-separated text behind DataAttributeList.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using GalleVio.AutomaticProductionLoads;

namespace GalleVio.SqlServerModel
{
    [System.Data.Linq.Mapping.Table(Name = "CycleTimeAnalysisInfo")]
    public class CycleTimeAnalysisInfo : AutomaticProductionLoads.IProcessInfo, ICycleTimeAnalysisInfo, IMcIdGetter
    {
        [System.Data.Linq.Mapping.Column(IsPrimaryKey = true, DbType = "NVarChar(50) NOT NULL")]
        public string Id { get; set; } = Guid.NewGuid().ToString();
        [System.Data.Linq.Mapping.Column(Name = "McId", DbType = "NVarChar(50) NOT NULL")]
        public string McId { get; set; } = "";
        [System.Data.Linq.Mapping.Column(Name = "PathNo", DbType = "Int NOT NULL")]
        public int PathNo { get; set; }
        [System.Data.Linq.Mapping.Column(Name = "Country", DbType = "NVarChar(50) NOT NULL")]
        public string Country { get; set; } = "";
        [System.Data.Linq.Mapping.Column(Name = "Company", DbType = "NVarChar(50) NOT NULL")]
        public string Company { get; set; } = "";
        [System.Data.Linq.Mapping.Column(Name = "Factory", DbType = "NVarChar(50) NOT NULL")]
        public string Factory { get; set; } = "";
        [System.Data.Linq.Mapping.Column(Name = "Building", DbType = "NVarChar(50) NOT NULL")]
        public string Building { get; set; } = "";
        [System.Data.Linq.Mapping.Column(Name = "LineName", DbType = "NVarChar(50) NOT NULL")]
        public string LineName { get; set; } = "";
        [System.Data.Linq.Mapping.Column(Name = "MachineryName", DbType = "NVarChar(50) NOT NULL")]
        public string MachineryName { get; set; } = "";
        [System.Data.Linq.Mapping.Column(Name = "MainPrgName", DbType = "NVarChar(50) NOT NULL")]
        public string MainPrgName { get; set; } = "";
        [System.Data.Linq.Mapping.Column(Name = "PartsNum", DbType = "NVarChar(50) NOT NULL")]
        public string PartsNum { get; set; } = "";
        [System.Data.Linq.Mapping.Column(Name = "PartsName", DbType = "NVarChar(50) NOT NULL")]
        public string PartsName { get; set; } = "";
        [System.Data.Linq.Mapping.Column(Name = "ProcessName", DbType = "NVarChar(50) NOT NULL")]
        public string ProcessName { get; set; } = "";
        [System.Data.Linq.Mapping.Column(Name = "WorkMaterial", DbType = "NVarChar(50) NOT NULL")]
        public string WorkMaterial { get; set; } = "";
        [System.Data.Linq.Mapping.Column(Name = "ProcessTimeMid", DbType = "Float NOT NULL")]
        public double ProcessTimeMid { get; set; }
        [System.Data.Linq.Mapping.Column(Name = "FastFeedTimeMid", DbType = "Float NOT NULL")]
        public double FastFeedTimeMid { get; set; }
        [System.Data.Linq.Mapping.Column(Name = "AtcApcTimeMid", DbType = "Float NOT NULL")]
        public double AtcApcTimeMid { get; set; }
        [System.Data.Linq.Mapping.Column(Name = "PauseTimeAve", DbType = "Float NOT NULL")]
        public double PauseTimeAve { get; set; }
        [System.Data.Linq.Mapping.Column(Name = "AutomaticTimeScaleFactor", DbType = "Float NOT NULL")]
        public double AutomaticTimeScaleFactor { get; set; }
        [System.Data.Linq.Mapping.Column(Name = "UpdateDate", DbType = "DateTime2 NOT NULL")]
        public DateTime UpdateDate { get; set; }
        [System.Data.Linq.Mapping.Column(CanBeNull = false, DbType = "nvarchar(50) NOT NULL default '-1'")]
        public string DataAttributeStr { get; set; } = "";
        [System.Data.Linq.Mapping.Column(DbType = "Int NOT NULL default -1")]
        [System.ComponentModel.DefaultValue(-1d)]
        public int ProgramEvaluatioOfTotal { get; set; } = -1;
        [System.Data.Linq.Mapping.Column(DbType = "Int NOT NULL default -1")]
        [System.ComponentModel.DefaultValue(-1d)]
        public int ProgramEvaluatioOfCycleTime { get; set; } = -1;
        [System.Data.Linq.Mapping.Column(DbType = "Int NOT NULL default -1")]
        [System.ComponentModel.DefaultValue(-1d)]
        public int ProgramEvaluatioOfPrg { get; set; } = -1;
        [System.Data.Linq.Mapping.Column(DbType = "Int NOT NULL default -1")]
        [System.ComponentModel.DefaultValue(-1d)]
        public int ProgramEvaluatioOfFeature { get; set; } = -1;
        [System.Data.Linq.Mapping.Column(DbType = "Int NOT NULL default -1")]
        [System.ComponentModel.DefaultValue(-1d)]
        public int ProgramEvaluatioOfComment { get; set; } = -1;
        [System.Data.Linq.Mapping.Column(DbType = "Float NOT NULL default -1")]
        public double ChatterVibrationPotentialSum { get; set; } = -1;
        [System.Data.Linq.Mapping.Column(DbType = "Float NOT NULL default -1")]
        public double ChatterVibrationPotentialMid { get; set; } = -1;
        [System.Data.Linq.Mapping.Column(DbType = "Float NOT NULL default -1")]
        public double ChipFragmentPotentialSum { get; set; } = -1;
        [System.Data.Linq.Mapping.Column(DbType = "Float NOT NULL default -1")]
        public double ChipFragmentPotentialMid { get; set; } = -1;
        [System.Data.Linq.Mapping.Column(DbType = "Float NOT NULL default 0")]
        public double PotentialPositionerParallelSum { get; set; }
        [System.Data.Linq.Mapping.Column(DbType = "Float NOT NULL default 0")]
        public double PotentialPositionerParallelMid { get; set; }
        [System.Data.Linq.Mapping.Column(DbType = "Float NOT NULL default 0")]
        public double PotentialSearch40Sum { get; set; }
        [System.Data.Linq.Mapping.Column(DbType = "Float NOT NULL default 0")]
        public double PotentialSearch40Mid { get; set; }
        [System.Data.Linq.Mapping.Column(DbType = "datetimeoffset(7) NOT NULL DEFAULT '2000-01-01 00:00:00'")]
        public DateTimeOffset FeatureEditedDate { get; set; }

        /// <summary>
        /// The getter parses the text on every read and returns a new list, so changes to the
        /// returned list are lost unless the list is assigned back through the setter.
        /// </summary>
        public List<int> DataAttributeList
        {
            get
            {
                if (DataAttributeStr.IsNullOrEmpty())
                {
                    return new List<int>();
                }

                // Empty entries are removed before conversion, so "3,,5" gives [3, 5].
                return DataAttributeStr.Split(",".ToArray(), StringSplitOptions.RemoveEmptyEntries).Select(x => x.ToInt()).ToList();
            }
            set
            {
                // Joins the codes with the same comma that the getter splits on.
                DataAttributeStr = value.JoinStr(",");
            }
        }
        [System.Runtime.Serialization.IgnoreDataMember]
        public double CycleTime { get { return ProcessTimeMid + FastFeedTimeMid + AtcApcTimeMid + PauseTimeAve; } }
        [System.Runtime.Serialization.IgnoreDataMember]
        [AzureDb.NonDb]
        public string MainProgramName { get { return MainPrgName; } }

        /// <summary>
        /// Copies the same fields as CopyFromCycleTimeData plus UpdateDate; Id, the evaluation
        /// scores, the potentials and FeatureEditedDate keep their current values.
        /// </summary>
        public void CopyEditData(CycleTimeAnalysisInfo source)
        {
            McId = source.McId;
            PathNo = source.PathNo;
            Country = source.Country;
            Company = source.Company;
            Factory = source.Factory;
            Building = source.Building;
            LineName = source.LineName;
            MachineryName = source.MachineryName;
            MainPrgName = source.MainPrgName;
            PartsNum = source.PartsNum;
            PartsName = source.PartsName;
            ProcessName = source.ProcessName;
            WorkMaterial = source.WorkMaterial;
            ProcessTimeMid = source.ProcessTimeMid;
            FastFeedTimeMid = source.FastFeedTimeMid;
            AtcApcTimeMid = source.AtcApcTimeMid;
            PauseTimeAve = source.PauseTimeAve;
            AutomaticTimeScaleFactor = source.AutomaticTimeScaleFactor;
            UpdateDate = source.UpdateDate;

            // Merges instead of replacing: existing [1, 2] with source [2, 3] gives [1, 2, 3],
            // with no duplicates and first-seen order kept.
            DataAttributeList = DataAttributeList.Union(source.DataAttributeList).ToList();
        }

        /// <summary>
        /// 生産対象情報の比較(設備、パス、加工パターン)
        /// </summary>
        /// <param name="target"></param>
        /// <returns></returns>
        public bool EqualsProcessInfo(CycleTimeAnalysisInfo target)
        {
            // McId is compared without regard to case.
            if (!McId.EqualsIgnoreCase(target.McId))
            {
                return false;
            }
            if (!PathNo.Equals(target.PathNo))
            {
                return false;
            }
            // A record identified by process name and part number never matches one identified
            // only by main program name.
            if (ValidProcessName() != target.ValidProcessName())
            {
                return false;
            }
            // When both records have a process name and part number, only those are compared and
            // MainPrgName is ignored. Otherwise only MainPrgName counts: ProcessName "" with
            // PartsNum "P1" and main "O100" matches PartsNum "P2" with main "o100".
            if (ValidProcessName())
            {
                if (!ProcessName.EqualsIgnoreCase(target.ProcessName))
                {
                    return false;
                }
                if (!PartsNum.EqualsIgnoreCase(target.PartsNum))
                {
                    return false;
                }
            }
            else
            {
                if (!MainPrgName.EqualsIgnoreCase(target.MainPrgName))
                {
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// 削除対象情報の比較(設備、パス、加工パターン）。
        /// </summary>
        /// <param name="target"></param>
        /// <returns></returns>
        public bool IsDeleteData(CycleTimeAnalysisInfo target)
        {
            // Unlike EqualsProcessInfo, the main program name must always match, and only the
            // target decides whether process name and part number are also checked.
            // a.IsDeleteData(b) can therefore differ from b.IsDeleteData(a).
            if (!McId.EqualsIgnoreCase(target.McId))
            {
                return false;
            }
            if (!PathNo.Equals(target.PathNo))
            {
                return false;
            }
            if (!MainPrgName.EqualsIgnoreCase(target.MainPrgName))
            {
                return false;
            }

            if (target.ValidProcessName())
            {
                // Process name and part number are compared here with case, while McId and
                // MainPrgName above ignore it.
                if (!ProcessName.Equals(target.ProcessName))
                {
                    return false;
                }
                if (!PartsNum.Equals(target.PartsNum))
                {
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// 重複データの削除するかどうか。
        /// </summary>
        /// <returns></returns>
        public bool IsDeleteDuplicateInfo()
        {
            // 加工パターンあれば、処理時間の削除対象。
            if (ValidProcessName())
            {
                // ValidProcessName already requires a non-empty PartsNum, so the whole method
                // returns the same result as !PartsNum.IsNullOrEmpty().
                return true;
            }

            // 品番が空白以外は、処理時間の削除対象。
            if (!PartsNum.IsNullOrEmpty())
            {
                return true;
            }

            // 主プログラム名での指定は削除しない。
            return false;
        }

        /// <summary>
        /// Both fields must be non-empty; a process name without a part number counts as not valid.
        /// </summary>
        public bool ValidProcessName() { return !ProcessName.IsNullOrEmpty() && !PartsNum.IsNullOrEmpty(); }
    }

    public static class ICycleTimeAnalysisInfoMixin
    {
        /// <summary>
        /// Copies only the descriptive and timing fields through the interface. Unlike CopyEditData
        /// it leaves UpdateDate and the attribute codes untouched, and Id is never copied.
        /// </summary>
        public static void CopyFromCycleTimeData(this ICycleTimeAnalysisInfo info, ICycleTimeAnalysisInfo src)
        {
            info.McId = src.McId;
            info.PathNo = src.PathNo;
            info.Country = src.Country;
            info.Company = src.Company;
            info.Factory = src.Factory;
            info.Building = src.Building;
            info.LineName = src.LineName;
            info.MachineryName = src.MachineryName;
            info.MainPrgName = src.MainPrgName;
            info.PartsNum = src.PartsNum;
            info.PartsName = src.PartsName;
            info.ProcessName = src.ProcessName;
            info.WorkMaterial = src.WorkMaterial;
            info.ProcessTimeMid = src.ProcessTimeMid;
            info.FastFeedTimeMid = src.FastFeedTimeMid;
            info.AtcApcTimeMid = src.AtcApcTimeMid;
            info.PauseTimeAve = src.PauseTimeAve;
            info.AutomaticTimeScaleFactor = src.AutomaticTimeScaleFactor;
        }
    }
}
