/*
 * Holds one machine's result collection settings, keyed by McId, and maps them both to the
 * ResultCollectionInfos table and to INI storage. The table stores the id lists as newline-joined
 * strings, while INI reads and writes them as lists.
 */
using System;
using System.Collections.Generic;
using System.Data.Linq.Mapping;
using System.Linq;
using System.Runtime.Serialization;
using Ralvero.Common.Data;
using GalleVio.AzureDb;

namespace GalleVio.ResultCollections
{
    [Table(Name = "ResultCollectionInfos")]
    public class ResultCollectionInfo : ConfigBase
    {
        /// <summary>
        /// A new IniFlow is built on every access, so each Read or Write registers the five fields
        /// again against this instance.
        /// </summary>
        IniFlow<ResultCollectionInfo> Flow
        {
            get
            {
                var flow = new IniFlow<ResultCollectionInfo>(this);
                flow.Add(x => x.McId, "");
                flow.Add(x => x.WorkIds, new List<string>());
                flow.Add(x => x.PersonIds, new List<string>());
                flow.Add(x => x.ProcessId, "");
                flow.Add(x => x.Date, default(DateTimeOffset));
                return flow;
            }
        }
        protected override bool ReadInner(IniBase ini) => this.Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => this.Flow.Write(ini, all);
        [Column(IsPrimaryKey = true, DbType = "NVarChar(128) NOT NULL")]
        public string McId { get; set; } = "";

        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkIdsStr
        {
            get => this.WorkIds.JoinStr("\n");
            // The setter replaces WorkIds with a new list split on newlines and filtered by
            // RemoveNullOrWhiteSpace. The getter joins the current list, so the column always
            // follows WorkIds.
            set => this.WorkIds = value.Split('\n').RemoveNullOrWhiteSpace().ToList();
        }
        [IgnoreDataMember]
        [NonDb]
        public List<string> WorkIds { get; set; } = new List<string>();

        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PersonIdsStr
        {
            get => this.PersonIds.JoinStr("\n");
            set => this.PersonIds = value.Split('\n').RemoveNullOrWhiteSpace().ToList();
        }
        [IgnoreDataMember]
        [NonDb]
        public List<string> PersonIds { get; set; } = new List<string>();

        [Column(DbType = "NVarChar(128) NOT NULL")]
        public string ProcessId { get; set; } = "";

        [Column(DbType = "datetimeoffset(7) NOT NULL DEFAULT '2000-01-01 00:00:00'")]
        public DateTimeOffset Date { get; set; } = DateTime.Now;
    }
}
