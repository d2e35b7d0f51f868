/*
 * One edited count for a schedule cell, identified by schedule, McId, process info and Date. The
 * table and column attributes map it to a database table. Its Flow serialises the same fields,
 * apart from ID, through IniFlow. EqualsEditedInfo compares the cell identity only and leaves out
 * ID and Count.
 */
using System;
using System.Linq;

using System.Data.Linq.Mapping;

using Ralvero.Common.Data;

using GalleVio.AutomaticProductionLoads;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute
{
    [Table(Name = "ScheduleEditedData")]
    //sqliteには主キーを複数設定できないので注意
    internal class ScheduleEditedData : ConfigBase, IProcessInfo
    {

        /// <summary>
        /// Each new instance gets a fresh GUID string, so two edits for the same cell are still
        /// separate rows. ID is not in Flow, so it is only stored through this column mapping.
        /// </summary>
        [Column(IsPrimaryKey = true, Name = "ID", DbType = "NVARCHAR NOT NULL")]
        public string ID { get; set; } = Guid.NewGuid().ToString();

        [Column(Name = "ScheduleId", DbType = "NVARCHAR NOT NULL default ''")]
        public string ScheduleId { get; set; }


        [Column(Name = "McId", DbType = "NVARCHAR NOT NULL default ''")]
        public string McId { get; set; } = "";


        [Column(Name = "MainProgramName", DbType = "NVARCHAR NOT NULL default ''")]
        public string MainProgramName { get; set; } = "";


        [Column(Name = "ProcessName", DbType = "NVARCHAR NOT NULL default ''")]
        public string ProcessName { get; set; } = "";


        [Column(Name = "PartsNum", DbType = "NVARCHAR NOT NULL default ''")]
        public string PartsNum { get; set; } = "";


        [Column(Name = "Count", DbType = "int NOT NULL default 0")]
        public int Count { get; set; }

        /// <summary>
        /// The property default matches the column default of 2000-01-01, so a row that was never
        /// given a date reads the same both ways.
        /// </summary>
        [Column(Name = "Date", CanBeNull = false, DbType = "DATETIME default '2000-01-01 00:00:00'")]
        public DateTime Date { get; set; } = new DateTime(2000, 1, 1);

        /// <summary>
        /// The flow is rebuilt on each access and bound to this instance, so read and write always
        /// see the current property values.
        /// </summary>
        IniFlow<ScheduleEditedData> Flow
        {
            get
            {
                IniFlow<ScheduleEditedData> result = new IniFlow<ScheduleEditedData>(this);
                result.Add(x => x.ScheduleId, "");
                result.Add(x => x.McId, "");
                result.Add(x => x.MainProgramName, "");
                result.Add(x => x.ProcessName, "");
                result.Add(x => x.PartsNum, "");
                result.Add(x => x.Count, 0);
                result.Add(x => x.Date, true);
                return result;
            }
        }

        /// <summary>
        /// ID and Count are left out; callers such as LoadSaveInfo compare Count separately when it
        /// matters.
        /// </summary>
        public bool EqualsEditedInfo(ScheduleEditedData data)
        {
            if(ScheduleId != data.ScheduleId ) return false;
            if(McId != data.McId) return false;
            if(this.EqualsInfo(data).Not()) return false;
            if(Date != data.Date) return false;
            return true;
        }
        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }
    }
}
