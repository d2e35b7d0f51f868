/*
 * Builds and shows a context menu for a clicked bar in the time chart. Show creates a
 * TimeChartMenuInfo to find out which plugin views are available, gathers one action for each of
 * them and shows a KmContextMenu only when at least one action exists. Each action runs under
 * Skin.Progress and hands off to Program.PluginMng. It uses the clicked bar's index info, the
 * machine list and the load config given to the constructor.
 */
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.TimeChartFuncs;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMV.Properties;
using EvlaTix.ViewerPluginBase.FuncArgses;
using Ralvero.Common;
using GalleVio;
using DateTime = System.DateTime;
using String = System.String;
using Int32 = System.Int32;

namespace EvlaTix.KMV.Controls.TimeCharts
{
	/// <summary>
	/// 	TimeChartの縦棒をクリックした時に表示するメニュー
	/// </summary>
	internal class TimeChartMenu
	{
		private GraphIndexInfo IndexInfo { get; }

		private List<MachineInfo> McInfos { get; }

		private LoadResultConfig Config { get; }

		private Dictionary<string, Operations> OperationsDic { get; }

		public TimeChartMenu(
			GraphIndexInfo indexInfo,
			List<MachineInfo> mcInfos,
			LoadResultConfig config,
			Dictionary<string, Operations> operationsDic)
		{
			IndexInfo = indexInfo;
			McInfos = mcInfos;
			Config = config;
			OperationsDic = operationsDic;
		}

		/// <summary>
		/// 	追加のメニュー項目を表示する。
		/// </summary>
		/// <param name = "owner">メニュー表示時の親フォーム。</param>
		public void Show(System.Windows.Forms.Form owner)
		{
			// Building the info waits for both plugin availability checks, so the menu appears
			// only after they finish.
			var info = new TimeChartMenuInfo(IndexInfo, McInfos, OperationsDic);
			var actions = MessageActions(info);
			if (actions.Count <= 0) return;
			new KmContextMenu(actions).ShowDropDown();
		}

		/// <summary>
		/// 	機械ごとのメッセージリストを返す。
		/// </summary>
		/// <param name = "info">メニュー表示用の機械情報。</param>
		private List<KmSelectFormItem<System.Action>> MessageActions(TimeChartMenuInfo info)
		{
			var ret = new List<KmSelectFormItem<System.Action>>();
			if (info.VisibleEnOceanSensorData)
			{
				// Each item pairs the display text with the method to run and the icon to show.
				ret.Add(ResStr(2), ShowEnOceanSensorData, Properties.Resources.EnOceanSensorData);
			}
			if (info.VisibleWorkerData)
			{
				ret.Add(ResStr(3), ShowWorkerLinkData, Properties.Resources.WorkerLinkage);
			}
			return ret;
		}

		#region メニューの処理はなるべくShowメソッドを呼び出すだけにする。

		/// <summary>
		/// 	EnOcean環境センサーデータの画面を表示する。
		/// </summary>
		public void ShowEnOceanSensorData()
		{
			Skin.Progress(ResStr(1), () =>
			{
				// FirstOrDefault gives null when no machine in McInfos has the clicked bar's ID,
				// and that null is passed to the plugin manager as is.
				var mcInfo = McInfos.FirstOrDefault(x => x.McId == IndexInfo.McInfo.McId);
				Program.PluginMng.ShowEnOceanSensorData(mcInfo, IndexInfo.Date);
			});
		}

		/// <summary>
		/// 	作業者連動データのデータを表示する。
		/// </summary>
		public void ShowWorkerLinkData()
		{
			Skin.Progress(ResStr(4), () => { Program.PluginMng.ShowWorkerLinkData(CreateWorkerLinkCondition()); });
		}

		#endregion

		/// <summary>
		/// 	作業員連動データの表示条件を作成する。
		/// </summary>
		/// <returns>作業員連動データの表示条件。</returns>
		private ShowWorkerLinkDataCondition CreateWorkerLinkCondition()
		{
			// The condition spans the whole loaded period and all machines, not only the clicked
			// bar, and is then adjusted by ValidateFromLoadConfig with the same config.
			var ret = new ShowWorkerLinkDataCondition
			{
				StartDate = Config.BeginDate,
				EndDate = Config.EndDate,
				SearchMcs = McInfos.ToList()
			};
			ret.ValidateFromLoadConfig(Config);
			return ret;
		}

		private string ResStr(int no)
		{
			return Program.ResStr.Get("TimeChartMenu", no);
		}
	}
}
