/*
 * Search condition that adds a month-or-year aggregation choice. Its IniFlow chains the base flow
 * and then adds RateAggregateType with Month as the default.
 */
using System;
using Ralvero.Common.Data;
using GalleVio.FactoryComparison;

namespace EvlaTix.OperatingRateHistoryPlugin
{
	internal class RateSearchCondition : SearchCondition
	{
		internal RateAggregateType RateAggregateType { get; set; }

		public IniFlow<RateSearchCondition> Flow { get; }

		public RateSearchCondition()
		{
			Flow = new IniFlow<RateSearchCondition>(this);
			Flow.AddFlow(base.Flow);
			Flow.Add(x => x.RateAggregateType, RateAggregateType.Month);
		}

		public void CopyFrom(RateSearchCondition src)
		{
			CopyFrom((ConfigBase)src);
		}

		protected override bool ReadInner(IniBase ini)
		{
			return Flow.Read(ini);
		}

		protected override bool WriteInner(IniBase ini, bool all)
		{
			return Flow.Write(ini, all);
		}

		public override void Validate()
		{
			// A reversed span collapses to the start date before snapping.
			if (base.SpanEnd < base.SpanStart)
			{
				base.SpanEnd = base.SpanStart;
			}
			// Monthly spans snap to whole months: 2023-02-15 to 2023-05-10 becomes 2023-02-01 to
			// 2023-05-31. Yearly spans snap to whole years: 2021-06-01 to 2023-03-01 becomes
			// 2021-01-01 to 2023-12-31. The end falls at midnight of the last day.
			if (RateAggregateType.Equals(RateAggregateType.Month))
			{
				base.SpanStart = new DateTime(base.SpanStart.Year, base.SpanStart.Month, 1);
				DateTime spanEnd = base.SpanEnd;
				int year = spanEnd.Year;
				spanEnd = base.SpanEnd;
				base.SpanEnd = new DateTime(year, spanEnd.Month, 1).AddMonths(1).AddDays(-1.0);
				return;
			}
			DateTime spanStart = base.SpanStart;
			base.SpanStart = new DateTime(spanStart.Year, 1, 1);
			spanStart = base.SpanEnd;
			base.SpanEnd = new DateTime(spanStart.Year, 1, 1).AddYears(1).AddDays(-1.0);
		}

		public bool IsValidated()
		{
			// At least one target id is required.
			if (base.TargetIds.Count <= 0)
			{
				return false;
			}
			if (base.SpanEnd < base.SpanStart)
			{
				return false;
			}
			return true;
		}
	}
}
