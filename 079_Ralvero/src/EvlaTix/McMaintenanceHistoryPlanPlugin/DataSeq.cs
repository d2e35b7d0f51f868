/*
 * Loads maintenance items, inspections, accidents and accident documents for the current search
 * condition, then reshapes them into two views for display. SearchAndPrepare is the entry point:
 * it runs the service queries first, then builds DisplayData grouped per machine, and then
 * CalendarData grouped by month and day. Every step runs inside a progress dialog, and only the
 * cancelable path can stop partway. CalendarData is built from DisplayData, so the two preparation
 * steps must run in that order.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using EvlaTix.McMaintenanceHistoryPlanPlugin.ViewModels;
using EvlaTix.KMLib;
using EvlaTix.KMLib.TimeBasedMaintenances;

namespace EvlaTix.McMaintenanceHistoryPlanPlugin
{
	internal class DataSeq
	{
		/// <summary>
		/// Filled once from the plugin configuration in the constructor. It is copied rather than
		/// referenced, so later edits here do not change the stored configuration.
		/// </summary>
		public SearchCondition Condition { get; } = new SearchCondition();

		private McMaintenanceHistoryPlanSeq Seq { get; }

		public McMaintenanceItemSearchResult MaintenanceItemSearchRes { get; private set; } = new McMaintenanceItemSearchResult();
		// KEY: McId
		public Dictionary<string, List<McAccident>> Accidents { get; private set; } = new Dictionary<string, List<McAccident>>();
		// KEY: MaintenanceId
		public Dictionary<string, List<McAccidentDocumentInfo>> AccidentDocumentInfos { get; private set; } = new Dictionary<string, List<McAccidentDocumentInfo>>();

		// KEY: McId, item is ordered by OccuredOrScheduledDate as asc
		public Dictionary<string, List<McMaintenanceHistoryDataColumnsBase>> DisplayData { get; private set; } = new Dictionary<string, List<McMaintenanceHistoryDataColumnsBase>>();
		// KEY: YearAndMonth(MonthFirst)
		//		 > KEY: DayOfMonth(DayFirst)
		//			> KEY: McId (also McIdForAllMc)
		//			   item is ordered by OccuredOrScheduledDate as asc
		public Dictionary<DateTime, Dictionary<DateTime, Dictionary<string, List<McMaintenanceHistoryDataColumnsBase>>>> CalendarData { get; private set; }
			= new Dictionary<DateTime, Dictionary<DateTime, Dictionary<string, List<McMaintenanceHistoryDataColumnsBase>>>>();

		/// <summary>
		/// Needs seq to have a loaded Config, because its search condition is copied at once.
		/// </summary>
		public DataSeq(McMaintenanceHistoryPlanSeq seq)
		{
			Seq = seq;
			Condition.CopyFrom(Seq.Config.SearchCondition);
		}

		/// <summary>
		/// Returns false when the user cancels either stage. In that case the properties may hold
		/// partly replaced results.
		/// </summary>
		public bool SearchAndPrepare(bool cancelable)
		{
			if (!SearchHistory(cancelable))
			return false;

			if (!PrepareAllDisplayData(cancelable))
			return false;

			return true;
		}

		private bool SearchHistory(bool cancelable)
		{
			// Get maintenanceHistory AND mcInspections
			if (cancelable.Not())
			{
				// This branch cannot be cancelled, so it always reports success.
				Skin.Progress(ResStr(1), () =>
				{
					MaintenanceItemSearchRes = Program.Viewer.Service.SearchMcMaintenanceItem(Condition.ForMcMaintenanceItem);
					Accidents = Program.Viewer.Service.SearchDwhMcAccidents(Condition.ForMcAccident);
					// The document lookup is keyed by accident Id. It must run after the accidents
					// query, because the Ids come from its result.
					AccidentDocumentInfos = Program.Viewer.Service.SearchDwhMcAccidentDocumentInfos(new SearchMcAccidentDocumentInfoArgs()
					{
						MaintenanceIds = Accidents.Values.Flat().Select(x => x.Id).ToList(),
					});
				});
				
				return true;
			}

			// Get maintenanceHistory AND mcInspections
			bool ret = false;
			Skin.ForcedCancelableProgress(ResStr(1), args =>
			{
				MaintenanceItemSearchRes = Program.Viewer.Service.SearchMcMaintenanceItem(Condition.ForMcMaintenanceItem);
				// Cancellation is checked after each query, so earlier properties may already hold
				// new results when this returns false.
				if (Cancel(args))
				return;

				Accidents = Program.Viewer.Service.SearchDwhMcAccidents(Condition.ForMcAccident);
				if (Cancel(args))
				return;

				AccidentDocumentInfos = Program.Viewer.Service.SearchDwhMcAccidentDocumentInfos(new SearchMcAccidentDocumentInfoArgs()
				{
					MaintenanceIds = Accidents.Values.Flat().Select(x => x.Id).ToList(),
				});
				if (Cancel(args))
				return;

				ret = true;
			});

			return ret;
		}

		/// <summary>
		/// With cancelable false, the null args make Cancel always false, so both builders run to
		/// the end.
		/// </summary>
		private bool PrepareAllDisplayData(bool cancelable)
		{
			if (cancelable.Not())
			{
				Skin.Progress(ResStr(2), () =>
				{
					PrepareDisplayData();
					PrepareCalendarData();
				});
				
				return true;
			}
			
			bool ret = false;
			Skin.ForcedCancelableProgress(ResStr(2), args =>
			{
				if (PrepareDisplayData(args).Not()) return;
				
				if (PrepareCalendarData(args).Not()) return;
				
				ret = true;
			});
			
			return ret;
		}

		private bool PrepareDisplayData(SkinCancelableProgressArgs args = null)
		{
			// Calc only inspection schedule 
			TimeBasedMaintenanceSeqBase.CalcMcInspectionSchedules(MaintenanceItemSearchRes, Condition.ForMcMaintenanceItem.InspectionWholeFromToDateRange);
			if (Cancel(args))
			return false;

			// KEY: McMaintenanceItem.Id
			Dictionary<string, McMaintenanceItem> allMaintenanceItems = new Dictionary<string, McMaintenanceItem>();
			MaintenanceItemSearchRes.McMaintenanceItems.ForEach((_, items) =>
			{
				items.ForEach(x =>
				{
					// If the same Id appears under several groups, the last one seen is kept.
					allMaintenanceItems[x.Id] = x;
				});
			});
			if (Cancel(args))
			return false;

			// KEY: confirmed McId
			// ONLY: confirmed McId
			Dictionary<string, List<(MachineInfo, List<object>)>> inspectionsByMc = Condition.SelectedMcIdList.ToDictionary(x => x, _ => new List<(MachineInfo, List<object>)>());
			foreach ((string mId, List<McInspection> inspections) in MaintenanceItemSearchRes.McInspections)
			{
				if (Cancel(args))
				return false;

				// An inspection whose maintenance Id is unknown gets an empty item, and its
				// machine falls back to a new MachineInfo.
				McMaintenanceItem maintenanceItem = allMaintenanceItems.ValueOrDefault(mId, new McMaintenanceItem());
				MachineInfo displayMcInfo = Seq.GetDisplayMcs(Condition).FirstOrDefault(x => x.McId == maintenanceItem.McId, new MachineInfo());
				foreach (McInspection inspection in inspections)
				{
					if (Cancel(args))
					return false;
					
					// Inspection rows carry the pair (item, inspection). Accident rows carry
					// (accident, document list). Create receives these as an object array and
					// picks the row type from them.
					inspectionsByMc.ValueOrDefault(displayMcInfo.McId)?.Add((displayMcInfo, new List<object>() { maintenanceItem, inspection }));
				}
			}
			if (Cancel(args))
			return false;

			// ONLY: confirmed McId
			foreach ((string mcId, List<McAccident> accidents) in Accidents)
			{
				if (Cancel(args))
				return false;

				MachineInfo displayMcInfo = Seq.GetDisplayMcs(Condition).FirstOrDefault(x => x.McId == mcId, new MachineInfo());
				foreach (McAccident a in accidents)
				{
					if (Cancel(args))
					return false;

					// Accidents with no documents get an empty list, so the row still has two
					// elements.
					List<McAccidentDocumentInfo> accidentDocumentInfos = AccidentDocumentInfos.ValueOrDefault(a.Id, new List<McAccidentDocumentInfo>());
					inspectionsByMc.ValueOrDefault(mcId)?.Add((displayMcInfo, new List<object>() { a, accidentDocumentInfos }));
				}
			}
			if (Cancel(args))
			return false;

			// Order by OccuredOrScheduledDate as asc
			// Convert to McMaintenanceHistoryDataColumnsBase
			DisplayData = inspectionsByMc.ToDictionary(x => x.Key, x => x.Value.ToList(y => McMaintenanceHistoryDataColumnsBase.Create(y.Item1, y.Item2.ToArray())).OrderBy(y => y.OccuredOrScheduledDate).ToList());
			if (Cancel(args))
			return false;
			
			return true;
		}

		private bool PrepareCalendarData(SkinCancelableProgressArgs args = null)
		{
			// Prepare daily dictionary
			CalendarData = Condition.Period.ToAllFirstOfYearMonth().ToDictionary(ym => ym, ym => ym.ToAllDayOfMonth().ToDictionary(ymd => ymd, e => DisplayData.Keys.ToDictionary(mcId => mcId, _ => new List<McMaintenanceHistoryDataColumnsBase>())));
			if (Cancel(args))
			return false;

			// Set data
			DisplayData.ForEach((mcId, datas) =>
			{
				datas.ForEach(data =>
				{
					// Get Month Data
					if (CalendarData.TryGetValue(data.OccuredOrScheduledDate.ToFirstDayOfMonth(), out var maintenanceHistoyMonthCalendar).Not())
					return;
					
					// The lookup matches the date part against day keys, so any time-of-day part
					// is ignored when finding the day.
					var displayDatas = maintenanceHistoyMonthCalendar.ValueOrDefault(data.OccuredOrScheduledDate.Date);
					if (displayDatas == null)
					return;

					// Set calendar data
					displayDatas.ValueOrDefault(mcId)?.Add(data);
				});
			});
			if (Cancel(args))
			return false;

			// Predict whole data of per day 
			CalendarData.ForEach((ym, monthCalendar) =>
			{
				monthCalendar.ForEach((ymd, datasByMc) =>
				{
					// The combined entry is built from the other machines' lists on that day. It
					// is assigned under McIdForAllMc only after ToList has been evaluated.
					datasByMc[Seq.McIdForAllMc] = datasByMc.Values.Flat().OrderBy(x => x.OccuredOrScheduledDate).ToList();
				});
			});
			if (Cancel(args))
			return false;
			
			return true;
		}

		/// <summary>
		/// Null args means a non-cancelable run, so this never cancels it.
		/// </summary>
		private static bool Cancel(SkinCancelableProgressArgs args) => args != null && args.CancellationPending;
		private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(DataSeq), no);
	}
}
