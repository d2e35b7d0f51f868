/*
 * Checks the per-path program spans the user has selected and, if they pass, stores them on the
 * item being edited. CheckCondition adds to each path's selection the valid spans that run up to
 * two seconds before it. It then requires every path to keep at least one valid span and the whole
 * selection to use exactly one tool. It either shows every failure in one message box or rebuilds
 * EditItem.ProgramDetails and ToolNo. All lookups read the editor's current cut result each time.
 */
using System.Linq;
using System.Collections.Generic;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Work;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Mc;
using GalleVio.SqlServerModel;
using System;
using System.Data;
using System.Data.Common;
using System.Windows.Forms;

namespace EvlaTix.SensingToolPlugin
{
	internal class PathSelectSeq
	{
		//==========================================================================================
		#region コンストラクタ

		public PathSelectSeq(EditSeq editSeq)
		{
			_editSeq = editSeq;
		}

		#endregion

		private readonly EditSeq _editSeq;

		/// <summary>
		/// Keyed by zero-based path number, which messages show as number + 1; each value is the
		/// spans picked on that path.
		/// </summary>
		public Dictionary<int, List<PrgSpan>> SelectedSpans { get; set; } = new Dictionary<int, List<PrgSpan>>();

		private List<PrgSpan> TwoSecBefoSpans(List<PrgSpan> src)
		{
			var result = new List<PrgSpan>();
			if (src.Count > 0)
			{
				// The earliest selected span is the anchor; a target-path span is a candidate if
				// it ends no earlier than two seconds before the anchor begins.
				var beginSpan = src.OrderBy(x => x.BeginDate).First();
				var beginDate = beginSpan.BeginDate;
				var searchTime = beginSpan.BeginDate.AddSeconds(-2); // バックラッシュ対応のため２秒前まで

				var tempSpans = new List<PrgSpan>();
				foreach (var item in CutResult.TargetPathResult.PrgSpans)
				{
					if (item.EndDate < searchTime) continue; // ２秒以内に終わったspanはNG
					// Gathering stops at the first span that begins at or after the anchor.
					if (item.BeginDate >= beginDate) break;
					tempSpans.Add(item);
				}
				foreach (var temp in tempSpans)
				{
					if (IsValidOperation(List.New(temp)))
					{
						result.Add(temp);
					}
					else
					{
						// A paused or stopped candidate empties the list, so only the valid run
						// after the last invalid one is kept: valid A, paused B, valid C gives
						// [C].
						result.Clear();
					}
				}
			}
			return result;
		}

		//==========================================================================================
		#region 条件確認
		/// <summary>
		/// 選択されたパスの条件を確認し、編集中の項目に設定します。
		/// </summary>
		public bool CheckCondition()
		{
			var tempDictioinarry = new Dictionary<int, List<PrgSpan>>(); // 全体 + バックラッシュ対応分
			foreach (var (pathNo, prgSpans) in SelectedSpans)
			{
				var tempSpans = prgSpans.ToList();
				tempSpans = TwoSecBefoSpans(tempSpans).Concat(tempSpans).ToList();
				tempDictioinarry[pathNo] = tempSpans;
			}

			// 使用する工具Noを取得
			var toolNos = SelectedSpans.Values.Flat()
				.ToList(span => CutResult.TargetPathResult.ToolSpans.FindByCutSpan(span)?.ToolNo ?? -1)
				.Where(x => x != -1).Distinct().ToList();

			// パスの行数が0のとき、エラー
			var mgs = new List<string>();
			foreach (var (pathNo, spans) in tempDictioinarry)
			{
				var validSpans = GetValidSpans(spans);
				if (validSpans.Count <= 0) mgs.Add(ResStr(1).FormatStr(pathNo + 1));
			}

			// Tool numbers come from the selected spans only, not the widened lists; spans with no
			// matching tool span are dropped as -1.
			if (toolNos.Count <= 0)
			{
				mgs.Add(ResStr(2));
			}
			else if (toolNos.Count >= 2)
			{
				mgs.Add(ResStr(3));
			}

			if (mgs.Any())
			{
				MsgBox.Show(mgs.JoinStr("\n\n"), ViewerPluginBase.Program.Name, MsgBoxButtons.OK, MessageBoxIcon.Hand);
				// Returning here leaves EditItem unchanged.
				return false;
			}

			// 取得した情報は現在編集中のEditItemのProgramDetailsに設定。
			_editSeq.EditItem.ProgramDetails = new List<ProgramDetail>();
			foreach (var (pathNo, prgSpans) in SelectedSpans)
			{
				var mainPrgName = CutResult.MainPrgName;
				var detail = new ProgramDetail(prgSpans, tempDictioinarry[pathNo], mainPrgName);
				_editSeq.EditItem.ProgramDetails.Add(detail);
			}
			// After the checks above, toolNos holds exactly one tool number.
			_editSeq.EditItem.ToolNo = toolNos.FirstOrDefault(-1);
			return true;
		}

		private List<PrgSpan> GetValidSpans(List<PrgSpan> spans)
		{
			return ProgramDetail.GetValidSpans(spans);
		}

		private bool IsValidOperation(List<PrgSpan> spans)
		{
			foreach (var span in spans)
			{
				// Each span is judged by the operation state at its midpoint on the target path;
				// an empty list counts as valid.
				var ope = _editSeq.Operations.GetOperation(span.CenterDate(), CutResult.TargetPathNo).Type;
				if (ope.IsPause() || ope.IsStop())
				{
					return false;
				}
			}
			return true;
		}

		private CutResult CutResult
		{
			get { return _editSeq.CurrentCutResult; }
		}

		#endregion

		private static string ResStr(int no)
		{
			return ViewerPlugin.ResStr.Get(nameof(PathSelectSeq), no);
		}
	}
}
