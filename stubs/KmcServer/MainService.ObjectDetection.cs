// Stand-in for the object detection's day files on the server (<mcId>\<yyyyMMdd>\ObjectDetection.db, which the
// viewer's file cache reads through CompareAndReadFiles): made as the camera's logger would write it, an SQLite file
// under files/ with the machine's rows of that day from object_detections.csv (table Counts) and the settings of
// object_detection_configs.csv set before the day ended (table Configs). A day without rows has no file.
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using Mono.Data.Sqlite;

namespace KmcServer
{
    public partial class MainService
    {
        /// <summary>(Re)writes the day's file of the path's machine under root when the path names one</summary>
        void MakeObjectDetectionFile(string[] parts, string root)
        {
            if (parts.Length != 3 || parts[2] != "ObjectDetection.db" || !DateTime.TryParseExact(parts[1], "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, out var day)) return;
            DateTime At(string s) => DateTime.Parse(s, CultureInfo.InvariantCulture);
            var counts = CsvRows(Path.Combine(Store.Dir, "object_detections.csv")).Where(r => r[0] == parts[0] && At(r[1]).Date == day).ToList();
            var configs = CsvRows(Path.Combine(Store.Dir, "object_detection_configs.csv")).Where(r => r[0] == parts[0] && At(r[1]) < day.AddDays(1)).ToList();
            var path = Path.Combine(root, parts[0], parts[1], parts[2]);
            File.Delete(path);
            if (counts.Count == 0) return;
            Directory.CreateDirectory(Path.GetDirectoryName(path));
            using (var db = new SqliteConnection("Data Source=" + path))
            {
                db.Open();
                void Table(string create, string name, int columns, System.Collections.Generic.IEnumerable<string[]> rows)
                {
                    using (var cmd = new SqliteCommand(create, db)) cmd.ExecuteNonQuery();
                    foreach (var r in rows)
                    {
                        using (var cmd = new SqliteCommand($"INSERT INTO {name} VALUES ({string.Join(",", Enumerable.Repeat("?", columns))})", db))
                        {
                            foreach (var value in r.Skip(1).Take(columns)) cmd.Parameters.AddWithValue(null, value);
                            cmd.ExecuteNonQuery();
                        }
                    }
                }
                Table("CREATE TABLE Counts (BeginDate TEXT, EndDate TEXT, Brightness REAL, AreaNo INTEGER, ObjectNo INTEGER, Count INTEGER, Date TEXT)", "Counts", 7, counts);
                Table("CREATE TABLE Configs (Date TEXT, Kind TEXT, No INTEGER, Name TEXT, Value1 REAL, Value2 REAL)", "Configs", 6, configs);
            }
        }
    }
}
