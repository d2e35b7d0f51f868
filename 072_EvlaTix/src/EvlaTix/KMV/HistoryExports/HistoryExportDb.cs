using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using Ralvero.Common.Data;
using EvlaTix.KMV.Enums;

namespace EvlaTix.KMV.HistoryExports
{
    /// <summary>One export written (or found without data): its kind, time, file and searched range</summary>
    public class HistoryExportInfo
    {
        public HistoryExportType ExportType { get; set; }
        public DateTimeOffset OutPutDate { get; set; }
        /// <summary>1 when the export was asked for by hand</summary>
        public int IsManualOutput { get; set; }
        public string OutputFileName { get; set; } = "";
        public DateTime StartDate { get; set; }
        public DateTime EndDate { get; set; }
        /// <summary>1 until rows were found and written</summary>
        public int NoneData { get; set; } = 1;

        public void CopyFrom(HistoryExportInfo src)
        {
            ExportType = src.ExportType;
            OutPutDate = src.OutPutDate;
            IsManualOutput = src.IsManualOutput;
            OutputFileName = src.OutputFileName;
            StartDate = src.StartDate;
            EndDate = src.EndDate;
            NoneData = src.NoneData;
        }
    }

    /// <summary>The export history, kept in AppData/HistoryExport.db (SQLite)</summary>
    public class HistoryExportDb
    {
        private readonly string _path;

        public HistoryExportDb(string path)
        {
            _path = path;
            Use(db => db.Exec("CREATE TABLE IF NOT EXISTS Logs (ExportType TEXT, OutPutDate TEXT, IsManualOutput INTEGER, OutputFileName TEXT, StartDate TEXT, EndDate TEXT, NoneData INTEGER)"));
        }

        private T Use<T>(Func<SimpleSQLite, T> func)
        {
            lock (this)
            {
                Directory.CreateDirectory(Path.GetDirectoryName(_path));
                using (var db = new SimpleSQLite(_path)) return func(db);
            }
        }

        public void Add(HistoryExportInfo info)
        {
            Use(db =>
            {
                using (var cmd = db.CreateCommand("INSERT INTO Logs VALUES (?, ?, ?, ?, ?, ?, ?)"))
                {
                    var values = new object[] { info.ExportType.ToString(), info.OutPutDate.ToString("o"), info.IsManualOutput, info.OutputFileName, info.StartDate.ToString("o"), info.EndDate.ToString("o"), info.NoneData };
                    for (var i = 0; i < values.Length; i++)
                        cmd.Parameters.Add("p" + i, values[i] is int ? DbType.Int32 : DbType.String).Value = values[i];
                    return cmd.ExecuteNonQuery();
                }
            });
        }

        public List<HistoryExportInfo> GetAll()
        {
            return Use(db =>
            {
                var list = new List<HistoryExportInfo>();
                using (var cmd = db.CreateCommand("SELECT * FROM Logs"))
                using (var reader = cmd.ExecuteReader())
                    while (reader.Read())
                        list.Add(new HistoryExportInfo
                        {
                            ExportType = (HistoryExportType)Enum.Parse(typeof(HistoryExportType), reader.GetString(0)),
                            OutPutDate = DateTimeOffset.Parse(reader.GetString(1)),
                            IsManualOutput = Convert.ToInt32(reader.GetValue(2)),
                            OutputFileName = reader.GetString(3),
                            StartDate = DateTime.Parse(reader.GetString(4), null, System.Globalization.DateTimeStyles.RoundtripKind),
                            EndDate = DateTime.Parse(reader.GetString(5), null, System.Globalization.DateTimeStyles.RoundtripKind),
                            NoneData = Convert.ToInt32(reader.GetValue(6)),
                        });
                return list;
            });
        }
    }
}
