/*
 * Saves one machine's quality data workbook for a given date and checks which machine/date pairs
 * have quality data. The download finds the server path under a progress display, asks where to
 * save, fetches the file into the quality-data folder, copies it to the chosen path and deletes
 * the fetched copy.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Work;
using Ralvero.Valvario.KMC;
using GalleVio;

namespace EvlaTix.KMV
{
	/*==========================================================================*/
	/// <summary>WebService に対する便利メソッド拡張クラス</summary>
	internal static class WebServiceMixin
	{
		/*----------------------------------------------------------------------*/
		/// <summary>指定された加工機・日付の品質データ一式を保存する</summary>
		///
		/// <param name="owner">通知の表示先フォーム</param>
		/// <param name="mcId">加工機ID</param>
		/// <param name="beginDate">日付</param>
		public static bool DownloadQualityExcel(Form owner, string mcId, DateTime beginDate)
		{
			try {
				string qualityDataPath = "";
				Skin.Progress(ResStr(1), () => {
					qualityDataPath = CutResultFile.GetQualityDataPath(mcId, beginDate);
				});
				// With no path there is no data for that machine and date, so the user is told and
				// nothing is saved.
				if (qualityDataPath.IsNullOrEmpty()) {
					MsgBox.Show(ResStr(2), ResStr(3));
					return false;
				}

				string savePath = KmSaveFileDialog.ShowAndOpen(
					Program.MainForm, "xlsx", Program.DocPath + "/" + Path.GetFileName(qualityDataPath));
				// An empty result means the save dialog was cancelled.
				if (savePath.IsNullOrEmpty()) { return false; }

				Skin.Progress(ResStr(4), () => {
					var infs = Program.Service.ReadFiles(new List<string> { qualityDataPath }, Program.QualityDataSaveDir, false);
					var temp = Path.Combine(Program.QualityDataSaveDir, infs.FirstOrDefault().Path);
					Directory.CreateDirectory(Path.GetDirectoryName(savePath));
					// Overwrite is on, so an existing file at the chosen path is replaced.
					File.Copy(temp, savePath, true);
					File.Delete(temp);
				});

				Toast.Show(owner, ResStr(5));
				return true;
			}
			catch (Exception ex) {
				// A failure in the lookup, the dialog or the copy is recorded and shown as a toast
				// instead of being passed on.
				Program.SetErr(ex);
				Toast.Show(owner, ResStr(6));

				return false;
			}
		}
		/*----------------------------------------------------------------------*/
		static string ResStr(int no)
		{
			return Program.ResStr.Get(nameof(WebServiceMixin), no);
		}
		/*----------------------------------------------------------------------*/
		/// <summary>指定された加工機・日付の品質データ一式が存在するかどうかを調べる</summary>
		///
		/// <param name="keys">加工機ID・日付のキーコレクション</param>
		/// <returns>各加工機の指定された日付の品質データの有無</returns>
		public static Dictionary<QualityDataKey, bool> SearchQualityDataExists(this WebService s, List<QualityDataKey> keys)
		{
			// Keys that share a root path become one folder, so each folder is queried only once.
			var folders = keys
				.Select(x => x.ToResultRootPath())
				.Distinct()
				.ToList();
			var exists = s.ExistsQualityDatas(folders);
			// Keys are deduplicated because ToDictionary throws on duplicate keys, and each key
			// takes the result for its own root path.
			return keys.Distinct().ToDictionary(x => x, x => exists[x.ToResultRootPath()]);
		}
		/*----------------------------------------------------------------------*/
	}
}
