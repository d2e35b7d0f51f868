/*
 * Keeps, per tool group, a list of tool numbers and an auto-manage record, and copies NC life data
 * into those records. A group's record must already be in GrpManageInfoSet before
 * SetToolManageInfo runs, or that group is skipped.
 */
using static Focas1;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.NcLib;
using GalleVio;
using GalleVio.Enums;
using System;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.FanucLib
{
	internal class FanucToolManageSeq
	{
		public Dictionary<int, List<int>> ToolNoSet { get; set; } = new Dictionary<int, List<int>>();

		public Dictionary<int, ToolAutoManageInfo> GrpManageInfoSet { get; set; } = new Dictionary<int, ToolAutoManageInfo>();

		/// <summary>
		/// Returns the first and last ToolNoSet key after ordering. First throws if the set is
		/// empty.
		/// </summary>
		public ValueTuple<int, int> GetToolGrpRange()
		{
			var grpKeys = ToolNoSet.Keys.OrderBy().ToList();
			return new ValueTuple<int, int>(grpKeys.First(), grpKeys.Last());
		}

		public ToolChangeValueType LifeType { get; set; }

		public void SetToolManageInfo(short start, short end, List<IODBTR_data> dataList)
		{
			// The range is inclusive and is paired with dataList by position. For example, start 3
			// and end 5 gives groups 3, 4 and 5, read from dataList[0], [1] and [2].
			int cnt = end - start + 1;
			var tg = Enumerable.Range(start, cnt).ToList();

			for (int i = 0; i < tg.Count; i++)
			{
				int grp = tg[i];
				IODBTR_data data = dataList[i];

				// 工具番号情報が無い場合はスキップする
				if (!GrpManageInfoSet.ContainsKey(grp))
				{
					continue;
				}

				GrpManageInfoSet[grp].Enabled = true;
				GrpManageInfoSet[grp].LifeValueType = LifeType;
				GrpManageInfoSet[grp].ConfigLifeValue = data.life;
				// Remaining life is the configured life minus the used count, so life 100 with
				// count 30 gives 70.
				GrpManageInfoSet[grp].RemainingLifeValue = (data.life - data.count).ToDbl();
			}
		}
	}
}
