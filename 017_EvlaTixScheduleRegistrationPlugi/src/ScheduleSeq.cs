/*
 * Watches a configured folder and uploads machine-schedule CSV files to the server, one file per
 * timer tick. Init copies the settings, starts the upload timer only when import is enabled,
 * creates the target, error and sent folders, and loads the full-access machine IDs. Each tick,
 * CsvSendAction picks the oldest CSV, and SendToServer reads and checks it, turns its rows into
 * schedule records through CsvToDbData and uploads them. The file is then moved to the sent or
 * error folder, and the import is written to history. After each tick, sent files older than seven
 * days are deleted; a separate debug timer writes synthetic schedule CSVs into the same folder.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.IO;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.ScheduleRegistrationPlugin
{
	using Plugin = ViewerPluginBase.Program;

	class ScheduleSeq
	{
		#region Private プロパティ

		/// <summary>
		/// Instance of its own that Init fills through CopyFrom; ImportConfig and the folder paths
		/// all read from it.
		/// </summary>
		Config Config { get; } = new Config();

		/// <summary>
		/// Starts as a TimerWork made with no arguments and is replaced in Init only when import is
		/// enabled; Term cancels whichever instance is current.
		/// </summary>
		private TimerWork Work { get; set; } = new TimerWork();
		private TimerWork DebugCsvWork { get; set; } = new TimerWork();

		public List<KMLib.MachineInfo> Mcs { get; private set; } = new List<KMLib.MachineInfo>();

		public List<string> FullAccessMcIds { get; private set; } = new List<string>();

		#endregion
		#region Seq メンバー

		public void Init(Config config)
		{
			Config.CopyFrom(config);

			if (ImportConfig.Enabled.Not()) {
				return;
			}

			// The tick interval is 0.2 minutes (12 seconds) in developer debug mode and 1 minute
			// otherwise.
			var interval = Plugin.Viewer.Config.DeveloperDebug ? 0.2 : 1.0;
			Work = new TimerWork(interval.Minute(), CsvSendAction);

			// The folders are created up front so that the GetFiles and MoveTo calls on later
			// ticks find their directories.
			Directory.CreateDirectory(ImportConfig.TargetFolder);
			Directory.CreateDirectory(ErrCsvDir);
			Directory.CreateDirectory(CompCsvDir);
			var e = Plugin.Viewer.DbManager.GetAllMcInfosAndFullAccessMcIds(true, false);
			Mcs = e.Item1;
			// Only the machines the user has full access to can be uploaded; CsvToDbData drops rows
			// for any other machine.
			FullAccessMcIds = e.Item2.ToList();
			ImportConfig.ValidateMcConfig(FullAccessMcIds);
		}

		/// <summary>
		/// A file with more rows than this is rejected as a whole; a file with exactly 50000 rows
		/// passes.
		/// </summary>
		int CsvRowLimit = 50000; // CSVに記載できる最大件数

		private ImportConfig ImportConfig { get { return Config.ImportConfig; } }

		/// <summary>
		/// Both subfolders sit inside the target folder, and the scan there uses TopDirectoryOnly,
		/// so files moved into them are not picked up again.
		/// </summary>
		private string ErrCsvDir { get { return ImportConfig.TargetFolder + @"\ErrCsv"; } }
		int CompCsvSaveLimitDay { get { return 7; } }
		private string CompCsvDir { get { return ImportConfig.TargetFolder + @"\SendingCsv"; } }

		/// <summary>
		/// Set for the length of a run and cleared in finally, so a tick that arrives during a run
		/// returns at once.
		/// </summary>
		private bool CsvProcessing { get; set; }

		public void CsvSendAction()
		{
			if (ImportConfig.Enabled.Not()) {
				return;
			}

			if (Plugin.Viewer.Service.IsConnected.Not()) {
				return;
			}

			if (CsvProcessing) {
				return;
			}

			try {
				CsvProcessing = true;

				var list = ImportConfig.TargetFolder.ToDir().GetFiles("*.csv", SearchOption.TopDirectoryOnly).ToList();
				Plugin.AddLog(this.Method(nameof(CsvSendAction)), $"FileCount={list.Count}", false);

				if (list.Count <= 0) {
					return;
				}

				//最初のファイルを処理
				list.Sort((x,y) => x.LastWriteTimeUtc.CompareTo(y.LastWriteTimeUtc));
				// Sorting ascending by last write time puts the oldest file first, and only that
				// file is sent; with three files waiting, it takes at least three ticks to clear
				// them.
				var file = list.First();
				SendToServer(file);
				return;
			}
			catch (Exception ex) {
				Plugin.SetErr(ex);
				return;
			}
			finally {
				// Runs after every tick that got past the early guards, including ticks with no
				// files and ticks that failed.
				AdjustCompDir();
				CsvProcessing = false;
			}
		}

		private void SendToServer(FileInfo file)
		{
			string processFile = "";
			// Holds the exception that escapes the retry block; null means success and sends the
			// file to the sent folder rather than the error folder.
			Exception retryEx = null;
			try {
				// Reading, checking, converting and uploading all run inside the block given to
				// Skin.Retry with a count of 3.
				Skin.Retry(3, () => {
					processFile = file.FullName;
					Plugin.AddLog(this.Method(nameof(SendToServer)), $"FileName={file.Name} Size={file.Length}", false);

					var csv = new Csv { Encoding = SJis.Encoding, BracketMode = CsvBracketMode.Remove };
					if (csv.Read(file.FullName).Not()) {
						Plugin.ThrowException();
					}

					//CSVの列数が受け取れる最低列数を満たしているかのチェック
					if (csv.Count < 1 || csv[0].Count < CsvColumnTypeMixin.GetAll().Count) {
						Plugin.ThrowException(ResStr(1));
					}

					//指定した最大件数以上読みんだ場合はエラー
					if (csv.Count > CsvRowLimit) {
						Plugin.ThrowException(ResStr(2).FormatStr(CsvRowLimit));
					}

					//ここで、登録する稼働予定のMachinerySchedule型にCSV情報を当てはめる
					var dataReqList = CsvToDbData(csv);
					// A file in which no row survives the filtering counts as a failure.
					if (dataReqList.Count <= 0) {
						Plugin.ThrowException(ResStr(3));
					}

					//稼働予定をサーバーに接続して登録
					Plugin.Viewer.Service.UpdateMachinerySchedule(new GalleVio.ServiceArgses.UpdateMachineryScheduleArgs() { Data = dataReqList });
				});
			}
			catch (Exception ex) {
				Plugin.SetErr(ex);
				retryEx = ex;
			}

			// An empty processFile means the block never started, so no file is moved and no
			// history is written.
			if (processFile.IsNullOrEmpty()) {
				return;
			}

			// The moved file gets a timestamp prefix, so "Plan.csv" becomes
			// "<timestamp>_Plan.csv", which keeps files with the same name apart in the
			// destination folder.
			Skin.Retry(5, () => {
				var procFile = processFile.ToFile();
				if (retryEx == null) {
					var compCsvDir = CompCsvDir;
					var yyMMdd = DateTime.Now.ToYYYYMMDD_HHMMSS(true);
					var destFile = compCsvDir + @"\" + yyMMdd + "_" + file.Name;
					procFile.MoveTo(destFile);
					return;
				}
				var errCsvDir = ErrCsvDir;
				var yyMMdd2 = DateTime.Now.ToYYYYMMDD_HHMMSS(true);
				var destFile2 = errCsvDir + @"\" + yyMMdd2 + "_" + file.Name;
				procFile.MoveTo(destFile2);
				Plugin.AddLog(this.Method(nameof(SendToServer)), "ErrFileMoveComp=" + destFile2, false);
			});

			// History gets retryEx, so a null here records a successful import.
			ViewerPlugin.HistorySeq.WriteImportHistory(file, retryEx);
		}

		private void AdjustCompDir()
		{
			var compCsvDir = CompCsvDir.ToDir();
			if (compCsvDir.Exists.Not()) {
				return;
			}

			var csvs = CompCsvDir.ToDir().GetFiles("*.csv", SearchOption.TopDirectoryOnly).ToList();
			if (csvs.Count <= 0) {
				return;
			}

			//ファイルの削除設定
			var limitDay = DateTime.Now.AddDays(-CompCsvSaveLimitDay);
			foreach (var x in csvs.Where(x =>  x.LastWriteTime < limitDay).ToList()) {
				try {
					x.Delete();
				}
				catch(Exception ex) {
					// A failed delete is logged and the loop goes on with the remaining files.
					Plugin.SetErr(ex);
				}
			}
		}

		public void Term()
		{
			DebugCsvWork?.CancelAndWait(5000);
			Work.CancelAndWait(5000);
		}

		#endregion
		#region Method

		//csvデータをDBに対応した型に変更する
		private List<GalleVio.SqlServerModel.MachinerySchedule> CsvToDbData(Csv csv)
		{
			var dataReqList = new List<GalleVio.SqlServerModel.MachinerySchedule>();

			foreach (var line in csv) {
				// A row is skipped when its machine-name cell is empty, when no McMatchStrs value
				// matches it (ignoring case), when that machine is not full-access, or when
				// CheckDataValid fails.
				var mcNameNo = ImportConfig.CsvClmNos[CsvColumnType.MachineryName];
				var mcStr = line.ValueOrDefault(mcNameNo);
				if (mcStr.IsNullOrEmpty()) {
					continue;
				}

				var mc = ImportConfig.McMatchStrs.FirstOrDefault(x => x.Value.EqualsIgnoreCase(mcStr));
				// When nothing matches, FirstOrDefault returns a default pair whose Key is null,
				// and this check catches it.
				if (mc.Key.IsNullOrEmpty()) {
					continue;
				}
				var mcId = mc.Key;

				if (FullAccessMcIds.Contains(mcId).Not()) {
					continue;
				}

				var data = new GalleVio.SqlServerModel.MachinerySchedule();

				data.Order = line.ValueOrDefault(ImportConfig.CsvClmNos[CsvColumnType.Order]);
				data.ProcessName = line.ValueOrDefault(ImportConfig.CsvClmNos[CsvColumnType.ProcessName]);
				data.PartsNum = line.ValueOrDefault(ImportConfig.CsvClmNos[CsvColumnType.PartsNum]);
				data.McId = mcId;
				// Start and end times are converted from local time to UTC, while UpdateDate stays
				// in local DateTime.Now.
				data.StartDate = ToUtcDate(line.ValueOrDefault(ImportConfig.CsvClmNos[CsvColumnType.StartDate]).ToDateTime());
				data.EndDate = ToUtcDate(line.ValueOrDefault(ImportConfig.CsvClmNos[CsvColumnType.EndDate]).ToDateTime());
				data.UpdateDate = DateTime.Now;

				if (data.CheckDataValid().Not()) {
					continue;
				}

				dataReqList.Add(data);
			}
			return dataReqList;
		}

		/// <summary>日時をUTC表記に直して返す</summary>
		/// <param name="dt">変換元日時</param>
		/// <remarks>デフォルト値はデフォルト値で返却</remarks>
		/// <returns>UTC表記</returns>
		private DateTime ToUtcDate(DateTime dt)
		{
			// A default value is returned as is rather than being shifted by the local offset.
			if (dt.IsDefault()) {
				return dt;
			}

			// The value is rebuilt with Kind set to Local and milliseconds dropped, so
			// ToUniversalTime always applies the local offset; 10:00:00 at UTC+9 becomes 01:00:00.
			var targetDateTime = new DateTime(dt.Year, dt.Month, dt.Day, dt.Hour, dt.Minute, dt.Second, DateTimeKind.Local);
			return targetDateTime.ToUniversalTime();
		}

		#endregion
		public void StartDebugCsv()
		{
			// A second request is ignored while the debug timer is still busy.
			if (DebugCsvWork.IsBusy) {
				return;
			}

			DebugCsvWork = new TimerWork(1.Minute(), true, DebugCsvAction);
		}

		private void DebugCsvAction()
		{
			Directory.CreateDirectory(ImportConfig.TargetFolder);

			// No new debug file is written while the previous one is still in the folder, which is
			// until an upload tick moves it out.
			if (Directory.GetFiles(ImportConfig.TargetFolder).Any(x => x.Contains(DebugCsvInfo.DebugCsvFileName))) {
				return;
			}

			// The first batch starts now, and each later batch starts 10 minutes after the
			// previous one ended. Every row in a batch shares the same one-hour window, so a batch
			// written at T fills T to T+1h and the next one starts at T+1h10m.
			var startTime = DebugCsvInfo.DestWriteDate == default(DateTime) ? DateTime.Now : DebugCsvInfo.DestWriteDate.AddMinutes(10);
			var csv = new Csv();
			var setEnd = startTime;
			foreach (var mcId in DebugCsvInfo.TargetMcIds) {
				var row = csv.Add();

				// These cells are placed by fixed position, and CsvToDbData reads them by
				// CsvClmNos, so they only import when those column numbers point at these
				// positions.
				row.Add("220");
				row.Add(Guid.NewGuid().ToString());
				row.Add("DEBUG470");
				row.Add(DebugCsvInfo.GetProcessName());
				row.Add("DEBUGGDC");
				row.Add(startTime.ToString(@"yyyy/MM/dd HH:mm:ss"));
				var endTime = startTime.AddHours(1);
				row.Add(endTime.ToString(@"yyyy/MM/dd HH:mm:ss"));

				// An ID that is not in McMatchStrs gets "UnknownMc1", and CsvToDbData then drops
				// that row unless some machine's match string equals it.
				var mcStr = ImportConfig.McMatchStrs.ValueOrDefault(mcId, "UnknownMc1");
				row.Add(mcStr);
				row.Add("DEBUG1");
				row.Add(DebugCsvInfo.GetPartsNo());

				setEnd = endTime;
			}
			csv.Write(ImportConfig.TargetFolder + @"\" + DebugCsvInfo.DebugCsvFileName, false);

			DebugCsvInfo.DestWriteDate = setEnd;
		}
		private static string ResStr(int no)
		{
			return ViewerPlugin.ResStr.Get(nameof(ScheduleSeq), no);
		}
	}

	/// <summary>
	/// Static state that persists across debug ticks for the life of the process; the lists below
	/// are built anew on every property access.
	/// </summary>
	static class DebugCsvInfo
	{
		internal static DateTime DestWriteDate { get; set; }
		internal static List<string> TargetMcIds { get { return new List<string> { "1cd32545529b401282d3bb4d36dfeb8d", "63d3ebd4cc7244e7aaae9a0379f11f25", "54f604985dfb463180e4f5230477cfc5" }; } }

		internal static string GetProcessName()
		{
			var count = TargetProcessName.Count;
			var random = Utils.GetRandom(0, count - 1); //0から件数 - 1
			return TargetProcessName[random];
		}
		internal static string GetPartsNo()
		{
			var count = TargetPartsNo.Count;
			var random = Utils.GetRandom(0, count - 1); //0から件数 - 1
			return TargetPartsNo[random];
		}

		internal static List<string> TargetProcessName { get { return new List<string> { "DEBUGPROCESS0", "DEBUGPROCESS1", "DEBUGPROCESS2", "DEBUGPROCESS3" }; } }

		internal static List<string> TargetPartsNo { get { return new List<string> { "DEBUGPARTS20", "DEBUGPARTS21", "DEBUGPARTS22", "DEBUGPARTS23" }; } }
		internal static string DebugCsvFileName = "DebugSchedule.csv";
	}
}
