/*
 * Keeps a log of CSV import results in an SQLite file under the viewer's temp folder. Init creates
 * the folder and opens the database. It must run before WriteImportHistory or GetImportHistories,
 * which go through Exec and use SQLite. Exec takes a static lock, so all instances share one lock,
 * and it gives each action its own data context. Term closes the database under the same lock.
 */
#pragma warning disable CS0219 // 変数が代入されましたが、その値が使用されることはありませんでした
namespace EvlaTix.ScheduleRegistrationPlugin
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.IO;
    using System.Data.Linq;

    using Ralvero.Common.Data;
    using EvlaTix.ScheduleRegistrationPlugin.ImportDbs;
    using static EvlaTix.ViewerPluginBase.Program;

    /// <summary>
    /// CSVの取込履歴を扱うシーケンス
    /// </summary>
    internal class ImportHistorySeq
    {
        private SimpleSQLite SQLite { get; set; }

        #region Private Methods

        /// <summary>保存用フォルダパス</summary>
        private static string DbSaveDir =>
            Viewer.TempPath + @"\ScheduleInputHistoryTemp";

        /// <summary>データの保存パス</summary>
        private static string SavePath =>
            Path.Combine(DbSaveDir, FileName);

        #endregion

        #region Constant Fields

        /// <summary>データサイズの上限</summary>
        private int DataLimit => 100;

        /// <summary>スレッドセーフのためのロックオブジェクト</summary>
        private static readonly object LockObje = new object();

        /// <summary>ファイル名</summary>
        private static readonly string FileName = "ImportHistory.db";

        #endregion

        public void Init()
        {
            Directory.CreateDirectory(DbSaveDir);
            Open();
        }

        # region DB

        public void WriteImportHistory(FileInfo file, Exception ex)
        {
            // A null exception marks success, with IsSuccess 1 and an empty ErrMessage; otherwise
            // IsSuccess is 0 and the exception message is kept.
            ImportHistory data = new ImportHistory
            {
                ImportDate = DateTime.Now,
                FileName = file.Name,
                IsSuccess = ex == null ? 1 : 0,
                ErrMessage = ex?.Message ?? ""
            };
            
            Exec(c =>
            {
                System.Data.Linq.Table<ImportHistory> table = c.GetTable<ImportHistory>();
                AddLog(MethodInfoLiteMixIn.Method(this, nameof(WriteImportHistory)), "History Insert");
                table.InsertOnSubmit(data);
                // The insert is committed first, so the row count below includes the new row.
                c.SubmitChanges();

                // 格納数が多すぎる場合は削除
                List<ImportHistory> temps = table.Select(x => x).ToList();
                // Rows beyond DataLimit (100) are removed, oldest first by ImportDate.
                if (temps.Count > DataLimit)
                {
                    temps.Sort(delegate(ImportHistory x, ImportHistory y)
                    {
                        return x.ImportDate.CompareTo(y.ImportDate);
                    });

                    // With 103 rows after the insert, the list sorted oldest first loses its first
                    // 3 rows, leaving the newest 100.
                    int count = temps.Count - DataLimit;
                    AddLog(MethodInfoLiteMixIn.Method(this, nameof(WriteImportHistory)), $"DeleteCount={count}");
                    for (int i = 0; i < count; i++)
                    {
                        table.DeleteOnSubmit(temps[i]);
                    }
                    // A second submit is needed to commit the deletions.
                    c.SubmitChanges();
                }
            });
        }
        public List<ImportHistory> GetImportHistories()
        {
            List<ImportHistory> ret = new List<ImportHistory>();
            Exec(c =>
            {
                System.Data.Linq.Table<ImportHistory> table = c.GetTable<ImportHistory>();
                ret = table.Select(x => x).ToList();
            });
            return ret;
        }

        private void Exec(Action<DataContext> act)
        {
            // The lock covers both context creation and the action, so database access through
            // Exec runs one call at a time.
            lock (LockObje)
            {
                using (var c = SQLite.CreateContext())
                {
                    act(c);
                }
            }
        }
        private void Open()
        {
            // Any open handle is closed before a new one is created, so calling Open again does
            // not leave the old SimpleSQLite undisposed.
            if (SQLite != null)
            {
                Close();
            }
            SQLite = null;
            
            Directory.CreateDirectory(Path.GetDirectoryName(SavePath));
            SQLite = new SimpleSQLite(SavePath);

            Exec(c =>
            {
                c.CreateTable<ImportHistory>();
            });
        }
        private void Close()
        {
            // The null check makes Close do nothing when no database is open, for example when
            // Term runs twice.
            if (SQLite == null) { return; }
            SQLite.Dispose();
            SQLite = null;
        }

        public void Term()
        {
            lock (LockObje)
            {
                Close();
            }
        }

        #endregion
    }
}
#pragma warning restore CS0219 // 変数が代入されましたが、その値が使用されることはありませんでした
