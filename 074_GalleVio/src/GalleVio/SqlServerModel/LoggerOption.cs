/*
 * Maps one row per LoggerOptionType to the LoggerOptions table, where Type is the primary key. The
 * machine ids are stored in the McIds column as '|'-delimited text, and the unmapped McIds
 * property exposes them as a list.
 */
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;

namespace GalleVio.SqlServerModel
{
    [System.Data.Linq.Mapping.Table(Name = "LoggerOptions")]
    public class LoggerOption
    {
        [System.Data.Linq.Mapping.Column(IsPrimaryKey = true, DbType = "Int NOT NULL")]
        public LoggerOptionType Type { get; set; }
        [System.Data.Linq.Mapping.Column(DbType = "Int NOT NULL")]
        public LoggerOptionEnabledMode EnabledMode { get; set; }
        [System.Data.Linq.Mapping.Column(Name = "McIds", DbType = "nvarchar(MAX) NOT NULL")]
        public string McIdsStr { get; set; } = "";

        [System.Runtime.Serialization.IgnoreDataMember]
        [AzureDb.NonDb]
        public List<string> McIds
        {
            get
            {
                // Blank entries are dropped, so "" gives an empty list and "A||B" gives [A, B];
                // each read returns a new list, which must be assigned back to change the stored
                // text.
                return McIdsStr.Split('|').RemoveNullOrWhiteSpace().ToList();
            }
            set
            {
                // Blank ids are removed before joining, so they are never stored.
                McIdsStr = value.RemoveNullOrWhiteSpace().JoinStr("|");
            }
        }
    }
}
