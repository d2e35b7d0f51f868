/*
 * Plays back one cut result over time for a 3D welder view. The run loop advances Time by real
 * elapsed time scaled by the speed percent and stops at MaxTime. MaxTime is the last trend minute
 * of the selected path. While communication is enabled, positions of every machine's path result
 * go to the Bridavel instance at most every 100 ms during playback, and once per Seek. Config is a
 * working copy of the edited config; Term writes it back and stops a running playback.
 * StartBridavelAsync downloads the machine and parts files into a temp folder, then starts the
 * server.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using EvlaTix.KMLib.CutResults;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Bridavels;
using EvlaTix.KMLib.Work;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using Ralvero.Valvario.KMC;
using GalleVio.SqlServerModel;
using Bridavel = EvlaTix.KMLib.Bridavels.Bridavel;

namespace EvlaTix.KMV.Welder3D {
	public class Welder3DSeq {
		public TimeSpan Time { get; private set; }
		public TimeSpan MaxTime { get; }
		private CutResultSeq CutResultSeq { get; }
		public Welder3DConfig Config { get; } = new Welder3DConfig();

		public Welder3DSeq(CutResultSeq cutResultSeq) {
			Config.CopyFrom(Program.EditedConfig.Welder3DConfig);
			CutResultSeq = cutResultSeq;
			var trendMinutes = CutResultSeq.Result.PathResults[CutResultSeq.PathIndex].GetTrendMinutes(CutResultTrendType.戻り開始位置, false);
			// An empty trend list makes LastOrDefault 0, so MaxTime is zero and playback ends on
			// its first tick.
			MaxTime = TimeSpan.FromMinutes(trendMinutes.LastOrDefault());
			Bridavel.IsDebug = Config.IsDebug;
		}

		public ICutResult FirstResult => CutResultSeq.Result;
		private AsyncWork Work { get; set; } = new AsyncWork();
		public bool IsRunning => Work.IsBusy;

		/// <summary>
		/// Toggles playback. If it is running, cancellation is requested and awaited unless already
		/// pending. Otherwise a new AsyncWork runs the loop. Both paths return true.
		/// </summary>
		public bool TurnRun() {
			//停止
			if(IsRunning) {
				if(Work.CancellationPending.Not()) {
					Work.CancelAndWait();
				}
				return true;
			}
			//開始
			Work = new AsyncWork();
			Work.Start(() => {
				var sw = new Stopwatch();
				var lastSendTimeMillsec = 0L;
				var lastAddTime = TimeSpan.Zero;

				sw.Restart();
				Work.CancelableWhile(1, () => {
					if(IsRunning.Not()) {
						return;
					}

					// Only the wall time since the previous tick is scaled. For example, 50 ms
					// elapsed at AnimeSpeedPer 200 adds 100 ms to Time.
					Time += (sw.Elapsed - lastAddTime).Multiply(Config.AnimeSpeedPer / 100f);
					lastAddTime = sw.Elapsed;

					if(Time >= MaxTime) {
						Time = MaxTime;
						Work.Cancel();
						return;
					}

					if(Config.CommEnable) {
						// The first send happens at once; later ones wait until 100 ms of
						// stopwatch time have passed since the last successful send.
						if((lastSendTimeMillsec == 0 || sw.ElapsedMilliseconds >= lastSendTimeMillsec + 100)) {
							try {
								Bridavel.SendPosData(CutResultSeq.Mcs.Select(x => x.PathResult).ToList(), Time);
								lastSendTimeMillsec = sw.ElapsedMilliseconds;
							} catch(Exception e) {
								// On a send failure, the error is shown, communication is disabled
								// and playback is cancelled, so the send is not retried every
								// tick.
								Program.ShowErrMsgBox(e, MsgBoxButtons.閉じる);
								Config.CommEnable = false;
								Work.Cancel();
							}
						}
					}
				});
				sw.Stop();
			});
			return true;
		}

		public bool Seek(TimeSpan time) {
			//更新中はスキップ
			if(IsRunning) {
				return false;
			}
			// Time is clamped, and the position sent below uses the clamped value.
			Time = time.ToBetween(TimeSpan.Zero, MaxTime);
			//再生
			if(Config.CommEnable) {
				if(Skin.ExceptionResult(() => {
						Bridavel.SendPosData(CutResultSeq.Mcs.Select(x => x.PathResult).ToList(), Time);
					}).Not()) {
					Program.ShowErrMsgBoxAsync();
					Config.CommEnable = false;
				}
			}
			return true;
		}

		public void Term() {
			Program.EditedConfig.Welder3DConfig.CopyFrom(Config);
			//開始中
			if(IsRunning) {
				// Calling TurnRun while running takes its stop branch.
				TurnRun();
			}
		}
		private Bridavel Bridavel => Bridavel.Instance;

		#region Bridavel
		public Task StartBridavelAsync(Form owner) {
			return Skin.Async(() => {
				//設備ファイルダウンロード
				var mcFilePath = DownloadMcFile();
				//部品ファイルダウンロード
				var partsFilePath = DownloadPartsFile();
				//サーバー起動
				Bridavel.StartTchmmore(mcFilePath, partsFilePath);
				Toast.Show(owner, ResStr(1));
			});
		}

		//設備ファイルダウンロード
		private string DownloadMcFile() {
			var file = Program.Service.DownloadMachine3DFile(FirstResult.Mc.McId, TempDir);
			//nullならエラー
			if(file == null) {
				// An empty path means there is no usable machine file, and only .ROBO files count.
				return "";
			}
			//ロボットファイル以外なら対象外
			if(".ROBO".EqualsIgnoreCase(file.Extension).Not()) {
				return "";
			}
			return file.FullName;
		}
		//部品ファイルダウンロード
		private string DownloadPartsFile() {
			//品番
			var (partsNum, isConverted) = PartsNumSeq.ConvertPartsNum(FirstResult.MainPgInfo.PartCode);
			//部品番号が統一になってない
			if(isConverted.Not()) {
				return "";
			}
			//設備、属性で照合したデータ
			var partsData = Program.Service.Get3DPartsDataListWithAttribute(partsNum, FirstResult.DataAttributeIds)
				.Where(x => ".WORK".EqualsIgnoreCase(x.File.Extension)).ToList()
				.Where(x => x.McIds.Contains(FirstResult.Mc.McId))
				.ToList()
				.FirstOrDefault();
			//nullならなにもせず返す
			if(partsData == null) {
				// Candidates must be .WORK files linked to this machine, and the first match is
				// used. A failed step at any point yields an empty path.
				return "";
			}
			//ダウンロード
			var file = Program.Service.Download3DDataFile(partsData.PartsNum, partsData.FilePath, TempDir);
			//nullならエラー
			if(file == null) {
				return "";
			}
			return file.FullName;
		}
		//テンポラリー保存先
		private static DirectoryInfo TempDir => Program.TempDir.ToDir().GetDirectory("Welder3D");

		#endregion

		private static string ResStr(int no) {
			return Program.ResStr.Get(nameof(Welder3DSeq), no);
		}
	}
}
