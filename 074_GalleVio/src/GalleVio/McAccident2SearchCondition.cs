/*
 * Holds the saved settings of the cause-based search page and reads and writes them through an INI
 * file. The Flow property builds a fresh IniFlow on each access and registers five properties with
 * their defaults, and ReadInner and WriteInner hand the work to it. A property that is not added
 * to Flow is not saved.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;

using Ralvero.Common;
using Ralvero.Common.Data;

using GalleVio.McAccidentStatus2;

namespace GalleVio
{
	/// <summary>
	/// 原因別検索ページ一時保存の条件設定クラス
	/// </summary>
	public class McAccident2SearchCondition : ConfigBase
	{
		/// <summary>
		/// 対象MCで絞り込むかどうか.
		/// </summary>
		public bool McFilterEnabled { get; set; } = false;
		/// <summary>
		/// 対象MC.
		/// </summary>
		public List<string> SelectedMcIds { get; set; } = new List<string>();
		/// <summary>
		/// 月数. スライダーのため[１－６０]のレンジになります.
		/// </summary>
		public int MonthsAgo { get; set; } = 3;   // 既定 3か月
		/// <summary>
		/// 月数のレンジ
		/// </summary>
		public Range<int> MonthsAgoRange { get { return Range.New(1, 60, 1); } }
		/// <summary>
		/// 保存データを保存する
		/// </summary>
		private IniFlow<McAccident2SearchCondition> Flow
		{
			get
			{
				// A new IniFlow is built on every call, so the registrations below are repeated
				// for each read and each write.
				var flow = new IniFlow<McAccident2SearchCondition>(this);
				// Each default given here matches the initializer on its property; keep the two
				// equal when either one changes.
				flow.Add(x => x.MonthsAgo, 3);
				flow.Add(x => x.McFilterEnabled, false);
				flow.Add(x => x.SelectedMcIds, new List<string>());
				flow.Add(x => x.StateFilterEnabled, false);
				flow.Add(x => x.SelectedStates, new List<McAccident2StateType>());
				return flow;
			}
		}
		//------------------------------------------------------------------------
		protected override bool ReadInner(IniBase ini) { return Flow.Read(ini); }
		protected override bool WriteInner(IniBase ini, bool all) { return Flow.Write(ini, all); }
		/// <summary>
		/// Does nothing, so a MonthsAgo value read from the file is not brought into the 1 to 60
		/// range here.
		/// </summary>
		public override void Validate()
		{
		}
		//------------------------------------------------------------------------
		public bool StateFilterEnabled { get; set; } = false;
		/// <summary>
		/// This property and StateFilterEnabled are saved because Flow registers them, even though
		/// they are declared after it.
		/// </summary>
		public List<McAccident2StateType> SelectedStates { get; set; } = new List<McAccident2StateType>();
	}
}
