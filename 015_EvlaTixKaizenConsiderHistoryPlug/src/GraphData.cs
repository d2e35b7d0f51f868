/*
 * Turns kaizen consider results into chart series. Init keeps the last result per potential-info
 * key, keeps only the applied ones sorted by considered date, and flags them as latest. From those
 * it fills per-item-type improvement sums and a running total for each distinct date, 1-based
 * result numbers, axis indexes and two-line labels. Read the public properties only after Init
 * returns true.
 */
using Ralvero.Common.Data;
using GalleVio.AzureDb;
using GalleVio.KaizenApps;
using System;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.KaizenConsiderHistoryPlugin
{
	public class GraphData
	{
		public Dictionary<int, KaizenConsiderResult> Results { get; private set; } = new Dictionary<int, KaizenConsiderResult>();

		public List<int> Indexes { get; private set; } = new List<int>();

		public List<string> Labels { get; private set; } = new List<string>();

		public Dictionary<PotentialItemType, Dictionary<DateTime, double>> ImpPerformances { get; private set; } = new Dictionary<PotentialItemType, Dictionary<DateTime, double>>();

		public Dictionary<DateTime, double> CumulativeImpPerformances { get; private set; } = new Dictionary<DateTime, double>();

		public bool Init(List<KaizenConsiderResult> results, SkinCancelableProgressArgs args)
		{
			// Null or empty input returns true and leaves the existing data as it was.
			if (results.IsNullOrEmpty())
			{
				return true;
			}

			var potentialInfo = results.Select(x => x.ToKaizenPotentialInfoKey()).Distinct().ToList();

			if (args?.CancellationPending == true)
			{
				return false;
			}

			// LastOrDefault keeps the final occurrence of each key in input order, so a later
			// entry in the list wins over an earlier one.
			var kaizenPotentials = potentialInfo
					.Select(x => results.Where(r => r.ToKaizenPotentialInfoKey().Equals(x)).LastOrDefault())
					.ToList();

			if (args?.CancellationPending == true)
			{
				return false;
			}

			var appliedResults = kaizenPotentials
					.Where(x => x.ConsiderResultType.IsApplied())
					.OrderBy(x => x.ConsideredDate).ToList();

			appliedResults.ForEach(x => x.IsLatestResult = true);

			var dateList = appliedResults.Select(x => x.ConsideredDate).Distinct().ToList();

			ImpPerformances = new Dictionary<PotentialItemType, Dictionary<DateTime, double>>();

			ImpPerformances.Initialize(PotentialItemTypeMixIn.GetAll(), x => dateList.ToDictionary(y => y, y => 0.0));

			CumulativeImpPerformances.Initialize(dateList, x => 0);

			Results = appliedResults.AndIndex().ToDictionary(x => x.Index + 1, x => x.Item);

			// Unlike the two earlier checks, cancelling here returns false after the
			// IsLatestResult flags, ImpPerformances, CumulativeImpPerformances and Results have
			// already changed.
			if (args?.CancellationPending == true)
			{
				return false;
			}

			Indexes = dateList.Indexes().ToList();

			Labels = dateList.Select(x => $"{x.ToYYYYMMDD()}\n{x.ToHHMMSS()}").ToList();

			foreach (var item in appliedResults)
			{
				ImpPerformances[item.PotentialItemType][item.ConsideredDate] += item.ImpPerformance;
			}

			double cumulativeImp = 0;

			// dateList is ascending, so each date adds every item type's sum to the total; dates
			// with sums 2.0 and 3.5 give 2.0 and 5.5.
			foreach (var date in dateList)
			{
				cumulativeImp += PotentialItemTypeMixIn.GetAll().Sum(key => ImpPerformances[key][date]);

				CumulativeImpPerformances[date] = cumulativeImp;
			}

			return true;
		}
	}
}
