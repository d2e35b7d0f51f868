/*
 * Fetches daily aggregates from the viewer service and turns them into per-group, per-period
 * running-rate series. The constructor either adopts the given dashboard sequence or builds one
 * whose config getter returns this object's own Config, then loads config and copies it into
 * Config. SearchData fills ResultData, and CreateGraphData later reads ResultData together with
 * the DbMcs machine list, so a search must succeed first for the graph to hold values. Exceptions
 * are reported through App.SetErr or Program.SetErr and become false or null.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using EvlaTix.KMLib;
using EvlaTix.KMLib.AppDashBoards;
using EvlaTix.KMLib.FactoryComparisonFuncs;
using EvlaTix.KMLib.Plugin;
using EvlaTix.OperatingRateHistoryPlugin.Forms;
using EvlaTix.ViewerPluginBase;
using GalleVio.AzureDb;
using GalleVio.FactoryComparison;

namespace EvlaTix.OperatingRateHistoryPlugin
{
	internal class OperatingRateHistorySeq
	{
		private List<Aggregate> ResultData { get; set; } = new List<Aggregate>();

		private RateSearchCondition Config { get; } = new RateSearchCondition();

		public IMachineInfos DbMcs { get; set; }

		public bool IsDashboardApp { get; }

		public AppDashboardSeq DashboardSeq { get; }

		/// <summary>
		/// Dashboard hosts read the values from this instance's Config; standalone use reads the
		/// application-wide App.AppValues.
		/// </summary>
		public AppValuesConfig AppValues => IsDashboardApp ? Config.AppValues : App.AppValues;

		public OperatingRateHistorySeq(AppDashboardSeq appDashboardSeq = null)
		{
			this.IsDashboardApp = appDashboardSeq != null;
			// With the default sequence, GetAppConfig returns Config itself, so the copy below
			// copies Config onto itself after loading.
			DashboardSeq = appDashboardSeq ?? CreateDefaultSeq();
			DashboardSeq.CreateConfig(() => new RateSearchCondition());
			DashboardSeq.LoadConfigAct();
			Config.CopyFrom(DashboardSeq.GetAppConfig());
		}

		private AppDashboardSeq CreateDefaultSeq()
		{
			return new AppDashboardSeq
			{
				GetAppConfig = () => Config
			};
		}

		public bool SearchData(RateSearchCondition cond)
		{
			// ValidateCondition changes the caller's object in place and always requests Daily
			// aggregates; month or year grouping happens later in CreateGraphData.
			cond = ValidateCondition(cond);
			try
			{
				List<Aggregate> factoryComparisonData = Program.Viewer.Service.GetFactoryComparisonData(new SearchCondition(cond));
				// ResultData is cleared only after the service call returns, so a failed search
				// leaves the previous results in place.
				ResultData.Clear();
				ResultData.AddRange(factoryComparisonData);
				return true;
			}
			catch (Exception exception)
			{
				App.SetErr(exception);
				return false;
			}
		}

		private RateSearchCondition ValidateCondition(RateSearchCondition cond)
		{
			cond.SpanStart = cond.SpanStart.ToUnspecifiedTime();
			cond.SpanEnd = cond.SpanEnd.ToUnspecifiedTime();
			cond.AggregateType = AggregateType.Daily;
			return cond;
		}

		public GraphDatas CreateGraphData(RateSearchCondition cond)
		{
			try
			{
				return CreateGraphData(cond, DbMcs.Cast<MachineInfo>().ToList(), ResultData);
			}
			catch (Exception exception)
			{
				Program.SetErr(exception);
				return null;
			}
		}

		/// <summary>
		/// Keeps only aggregates and machines whose ids are in TargetIds, groups the sorted
		/// machines by group key, and gives each group one GraphData per period date. For example,
		/// monthly from January to March with two groups yields two entries with three dates each.
		/// </summary>
		private static GraphDatas CreateGraphData(RateSearchCondition cond, List<MachineInfo> dbMcs, List<Aggregate> aggregates)
		{
			List<Aggregate> allAggregates = aggregates.Where((Aggregate x) => cond.TargetIds.Contains(x.McId)).ToList();
			List<MachineInfo> targetMcs = dbMcs.Where((MachineInfo x) => cond.TargetIds.Contains(x.McId)).ToList();
			targetMcs.Sort(MachineInfo.CompareMachineInfo);
			Dictionary<GrpValueKey, List<string>> groupMcIds = new Dictionary<GrpValueKey, List<string>>();
			GraphDatas graphDatas = new GraphDatas();
			foreach (MachineInfo machine in targetMcs)
			{
				GrpValueKey grpValueKey = FactoryComparisonSeq.CreateGrpKey(cond.GroupType, machine);
				if (!groupMcIds.ContainsKey(grpValueKey))
				{
					groupMcIds.Add(grpValueKey, new List<string>());
				}
				groupMcIds[grpValueKey].Add(machine.McId);
			}
			List<DateTime> aggDateList = GetAggDateList(cond);
			foreach (GrpValueKey groupKey in groupMcIds.Keys.ToList())
			{
				List<string> targetIds = groupMcIds[groupKey];
				List<MachineInfo> addTargets = FactoryComparisonSeq.GetItemsFromId(dbMcs, targetIds);
				groupKey.CalcMajorType(addTargets);
				SortedList<DateTime, GraphData> sortedList = new SortedList<DateTime, GraphData>();
				graphDatas.Add(groupKey, sortedList);
				List<Aggregate> aggRates = allAggregates.Where((Aggregate x) => targetIds.Contains(x.McId)).ToList();
				foreach (DateTime date in aggDateList)
				{
					GraphData graphData = new GraphData
					{
						Label = groupKey.DisplayStr(cond.GroupType)
					};
					// Only the year, or the year and month, of AggregateFrom is compared, so each
					// daily aggregate falls into exactly one period.
					List<Aggregate> dateAggregates = cond.RateAggregateType.Equals(RateAggregateType.Month) ? (from x in aggRates
					where (x.AggregateFrom.Year == date.Year) && (x.AggregateFrom.Month == date.Month)
					select x).ToList() : (from x in aggRates
					where x.AggregateFrom.Year == date.Year
					select x).ToList();
					// A period with no matching aggregates still gets a GraphData, built from an
					// empty list.
					graphData.CalcAverage(dateAggregates, addTargets);
					sortedList.Add(date, graphData);
				}
			}
			return graphDatas;
		}

		/// <summary>
		/// Returns period start dates from the start day, stepping by one month or one year while
		/// not past the month or year of SpanEnd. For 2023-01-01 to 2023-03-31 monthly: Jan 1, Feb 1, Mar 1. An end
		/// before the start gives an empty list.
		/// </summary>
		private static List<DateTime> GetAggDateList(RateSearchCondition cond)
		{
			List<DateTime> dates = new List<DateTime>();
			DateTime dateTime = cond.SpanStart.Date;
			// The first test does not change inside the loop and only yields an empty list for a
			// reversed span. Dates keep the start's day: 2023-01-31 monthly steps to Feb 28
			// through AddMonths clamping, then Mar 28.
			while (cond.SpanEnd >= cond.SpanStart.Date && (cond.RateAggregateType.Equals(RateAggregateType.Month)
				? (dateTime.Year * 12 + dateTime.Month <= cond.SpanEnd.Year * 12 + cond.SpanEnd.Month)
				: (dateTime.Year <= cond.SpanEnd.Year)))
			{
				dates.Add(dateTime);
				if (cond.RateAggregateType.Equals(RateAggregateType.Month))
				{
					dateTime = dateTime.AddMonths(1);
				}
				else
				{
					dateTime = dateTime.AddYears(1);
				}
			}
			return dates;
		}
	}
}
