/*
 * Maps a LINQ to SQL table of import records, one row per import holding a generated key, import
 * time, file name, an integer success flag and an error message.
 */
using System;
using System.Data.Linq.Mapping;

namespace EvlaTix.ScheduleRegistrationPlugin.ImportDbs
{
    [Table(Name = "ImportHistory")]
    internal class ImportHistory
    {
        [Column(IsPrimaryKey = true, Name = "ID", DbType = "NVARCHAR NOT NULL")]
        public string ID { get; set; } = Guid.NewGuid().ToString();

        [Column(CanBeNull = false, DbType = "DateTime default '2000-01-01 00:00:00'")]
        public DateTime ImportDate { get; set; }

        [Column(CanBeNull = false, DbType = "NVARCHAR not null default ''")]
        public string FileName { get; set; } = "";

        [Column(CanBeNull = false, DbType = "int not null default 0")]
        public int IsSuccess { get; set; }

        [Column(CanBeNull = false, DbType = "NVARCHAR not null default ''")]
        public string ErrMessage { get; set; } = "";
    }
}
