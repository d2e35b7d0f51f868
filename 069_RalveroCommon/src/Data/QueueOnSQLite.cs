using System;
using System.Collections.Generic;
using System.Data;
using System.IO;

namespace Ralvero.Common.Data
{
    /// <summary>
    /// A first-in first-out queue kept in one SQLite file (table Items), so that what is queued outlives
    /// the program: values are added at the end and read and taken from the front.
    /// </summary>
    public class QueueOnSQLite<T> : IDisposable
    {
        private readonly SimpleSQLite _db;

        /// <summary>Opens the queue's file; with create, the file (and its table) is made when missing</summary>
        public QueueOnSQLite(FileInfo file, bool create)
        {
            if (create.Not() && file.Exists.Not()) throw new FileNotFoundException(file.FullName);
            _db = new SimpleSQLite(file.FullName);
            _db.Exec("CREATE TABLE IF NOT EXISTS Items (Id INTEGER PRIMARY KEY AUTOINCREMENT, Value TEXT)");
        }

        public int Count
        {
            get
            {
                using (var cmd = _db.CreateCommand("SELECT COUNT(*) FROM Items")) return Convert.ToInt32(cmd.ExecuteScalar());
            }
        }

        public void Enqueue(T value)
        {
            using (var cmd = _db.CreateCommand("INSERT INTO Items (Value) VALUES (?)"))
            {
                cmd.Parameters.Add("v", DbType.String).Value = Convert.ToString(value, System.Globalization.CultureInfo.InvariantCulture);
                cmd.ExecuteNonQuery();
            }
        }

        /// <summary>The first count values, left in the queue</summary>
        public List<T> PeekRange(int count)
        {
            var list = new List<T>();
            using (var cmd = _db.CreateCommand("SELECT Value FROM Items ORDER BY Id LIMIT ?"))
            {
                cmd.Parameters.Add("n", DbType.Int32).Value = count;
                using (var reader = cmd.ExecuteReader())
                    while (reader.Read())
                        list.Add((T)Convert.ChangeType(reader.GetString(0), typeof(T), System.Globalization.CultureInfo.InvariantCulture));
            }
            return list;
        }

        /// <summary>Takes the first count values out of the queue</summary>
        public void DequeueRange(int count)
        {
            using (var cmd = _db.CreateCommand("DELETE FROM Items WHERE Id IN (SELECT Id FROM Items ORDER BY Id LIMIT ?)"))
            {
                cmd.Parameters.Add("n", DbType.Int32).Value = count;
                cmd.ExecuteNonQuery();
            }
        }

        public void Dispose() => _db.Dispose();
    }
}
