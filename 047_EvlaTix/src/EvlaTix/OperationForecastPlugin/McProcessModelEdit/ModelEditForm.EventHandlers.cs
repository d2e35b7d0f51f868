/*
 * Handles user events for a form that edits a machining process model, passing most actions to the
 * shared `_seq` object and redrawing the graph afterwards. Clicking a series on the model graph
 * selects its model entry, and the zoom buttons redraw the graph at a new rate. Editor events copy
 * the machine selection between `mcSelectCtrl` and `_seq.Config`, then validate it and redraw.
 * Other handlers add, delete or open an extra manual file, export the process model to CSV, and
 * reset a fixed time after the user confirms.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.OperationForecasts;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV.Controls;
using GalleVio.SqlServerModel;
using McProcessModelInfo = GalleVio.McProcessModelInfo;
using Steema.TeeChart;
using Steema.TeeChart.Styles;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.ViewerPluginBase;
using Utils = Ralvero.Common.Utils;

namespace EvlaTix.OperationForecastPlugin.McProcessModelEdit {
	public partial class ModelEditForm : MdiChildFormBase {
		#region モデルグラフ

		void modelGraph_MouseClick(object sender, MouseEventArgs e) {
			if(e.Button != MouseButtons.Left) {
				return;
			}
			// A press that moved 10 or more is treated as a drag, not a click, so it does not
			// change the selection.
			if(modelGraph.MouseLeftDownDistance >= 10) {
				return;
			}
			// If series overlap, the first hit series wins; `as` hands null on to the selection
			// when its Tag is not a model entry.
			var series = modelGraph.Series.ToList().FirstOrDefault(s => s.IsHit(e.X, e.Y));
			if(series == null) {
				return;
			}
			_seq.ChangeSelectedModelInfo(series.Tag as McProcessModelInfo);
		}
		#endregion

		#region モデルグラフズーム

		void btnGraphZoomIn_Click(object sender, EventArgs e) {
			// Each click doubles the zoom rate (1 becomes 2), and zoom out halves it.
			DrawModelGraph(_zoomRate * 2);
		}

		void btnGraphZoomOut_Click(object sender, EventArgs e) {
			DrawModelGraph(_zoomRate / 2);
		}
		#endregion

		void Form_SizeChanged(object sender, EventArgs e) {
			Draw();
		}

		#region エディタ

		void ctrl_Change(object sender, EventArgs e) {
			editor.Update();
		}

		/// <summary>
		/// The editor decides when to copy values, loading the control from the config here and
		/// saving it back in `editor_CtlToConfig`.
		/// </summary>
		void editor_ConfigToCtl(object sender, EventArgs e) {
			mcSelectCtrl.McInfo = _seq.Config.Mc;
		}

		void editor_CtlToConfig(object sender, EventArgs e) {
			_seq.Config.Mc = mcSelectCtrl.McInfo;
		}

		void editor_Validate(object sender, EventArgs e) {
			_seq.Config.Validate();
		}

		void editor_AfterUpdate(object sender, EventArgs e) {
			Draw();
		}
		#endregion

		#region 追加工程

		void btmAddManual_Click(object sender, EventArgs e) {
			var manualFilePath = Utils.SelectReadFile(this, "*", System.Environment.SpecialFolder.DesktopDirectory.Path() + @"\");
			if (manualFilePath.IsNullOrWhiteSpace()) {
				return;
			}
			// The add runs inside a progress display, and an empty or cancelled file choice
			// returns before it starts.
			Skin.Progress(ResStr(32), () => _seq.AddManual(manualFilePath));
		}

		private void btnDeleteManual_Click(object sender, EventArgs e) {
			_seq.DeleteManual();
		}

		private void lblManual_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e) {
			Skin.Progress(ResStr(33), _seq.OpenManual);
		}

		#endregion

		//依存物：　ResString
		private string ResStr(int no) {
			return ViewerPlugin.ResStr.Get("ModelEditForm", no);
		}

		#region -エクスポート

		private void btnDebugModelOut_Click(object sender, EventArgs e) {
			try {
				var path = Utils.SelectWriteFile(this, "csv", Program.Viewer.DocPath + @"\model.csv");
				if(path.IsNullOrEmpty()) {
					return;
				}
				var model = _seq.ViewModel.ProcessModel;
				var csv = new Csv();
				var header = new List<string>() { "No", "IsPause", "Duration", "PrgNo", "BlockNo", "ToolNo", "PauseComment", "MainPrgNo", "MainRowNo", "UseWorkingTime", "WorkingTime", "FixedDuration", "MainRowNoMax", "BlockNoMax", "GCodeList", };
				csv.Add(header);
				// Rows are numbered from 1 after the header row, and the values are added in the
				// same order as the header columns.
				int infoNo = 1;
				foreach (var mi in model) {
					var article = csv.Add();
					article.Add(infoNo);
					article.Add(mi.IsPauseData);
					article.Add(mi.Duration);
					article.Add(mi.PrgNo);
					article.Add(mi.BlockNo);
					article.Add(mi.ToolNo);
					article.Add(mi.PauseFactor ?? "");
					article.Add(mi.MainPrgNo);
					article.Add(mi.MainRowNo);
					article.Add(mi.UseWorkingTime);
					article.Add(mi.WorkingTime);
					article.Add(mi.FixedDuration);
					article.Add(mi.MainRowNoMax);
					article.Add(mi.BlockNoMax);
					// Each G code is written as two digits plus an optional decimal, so [1, 41.1]
					// becomes "G01 G41.1".
					article.Add(mi.GCodeList.Select(x => $"G{x:00.#}").JoinStr(" "));
					++infoNo;
				}
				csv.Write(path);
			} catch (Exception ex) {
				Program.ShowErrMsgBox(ex, MsgBoxButtons.Ok);
			}
		}
		#endregion

		void btnTimeReset_Click(object sender, EventArgs e) {
			// Cancel leaves the selected entry's fixed time unchanged.
			if (MsgBox.Show(ResStr(43), ResStr(44), MsgBoxButtons.OkCancel).IsNotOk()) {
				return;
			}
			_seq.ResetFixedTime(_seq.ViewModel.SelectedModelInfo);
		}

		#region MdiChildFormBase

		protected override void Dispose(bool disposing) {
			if (disposing && (components != null)) {
				components.Dispose();
			}
			base.Dispose(disposing);
		}
		#endregion
	}
}
