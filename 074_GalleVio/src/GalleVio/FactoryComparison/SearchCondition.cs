/*
 * Holds the factory comparison search settings and persists them to INI through an IniFlow that
 * registers each property with its default. Validate snaps the span to whole aggregation periods.
 * It first keeps the start before the current period, then aligns the start to a week or month
 * start and derives the end from it. IsValidated checks that the result can be searched.
 */
using System;
using System.Collections.Generic;
using Ralvero.Common.Data;
using GalleVio.AzureDb;
using GalleVio.Enums;

namespace GalleVio.FactoryComparison {
    public class SearchCondition : ConfigBase {
        public AggregateType AggregateType { get; set; }
        public GroupType GroupType { get; set; }
        public GroupType GraphGroupType { get; set; }
        public DateTime SpanEnd { get; set; }
        public DateTime SpanStart { get; set; }
        public List<string> TargetIds { get; set; } = new List<string>();
        public bool PowerOnOnly { get; set; }
        public SortType SortType { get; set; }
        public IniFlow<SearchCondition> Flow { get; }
        public AppValuesConfig AppValues { get; } = new AppValuesConfig();

        public SearchCondition() {
            Flow = new IniFlow<SearchCondition>(this);
            Flow.Add(x => x.AggregateType, AggregateType.Monthly);
            Flow.Add(x => x.GroupType, GroupType.Factory);
            Flow.Add(x => x.GraphGroupType, GroupType.Factory);
            Flow.Add(x => x.SpanStart, DateTime.Today.Date, false);
            Flow.Add(x => x.SpanEnd, DateTime.Today.Date, false);
            Flow.Add(x => x.TargetIds, new List<string>());
            Flow.Add(x => x.PowerOnOnly, true);
            Flow.Add(x => x.SortType, SortType.Name);
            Flow.AddChildConfig(AppValues, nameof(AppValues));
        }

        /// <summary>
        /// Runs the default constructor first, so Flow and the defaults exist before CopyFrom
        /// copies from src.
        /// </summary>
        public SearchCondition(SearchCondition src) : this() {
            CopyFrom(src);
        }

        public GroupType DisplayGroupType =>
            this.GraphGroupType.IsOperatingRatioType() ? this.GraphGroupType : this.GroupType;
        
        public void CopyFrom(SearchCondition src) {
            CopyFrom((ConfigBase)src);
        }

        /// <summary>
        /// Fails on an empty target list, on no aggregation, or on an end before the start. An
        /// equal start and end pass.
        /// </summary>
        public bool IsValidated() {
            if (this.TargetIds.Count <= 0) return false;
            if (this.AggregateType.Equals(AggregateType.None)) return false;
            if (this.SpanEnd < this.SpanStart) return false;
            return true;
        }

        /// <summary>
        /// Returns the start of the period that contains now. None yields default(DateTime), which
        /// ValidateSpan treats as no limit.
        /// </summary>
        DateTime NowSpanStart() {
            var n = DateTime.Now;
            switch (this.AggregateType) {
                case AggregateType.None: return default;
                case AggregateType.Daily: return n.Date;
                case AggregateType.Weekly: return n.ToSunday();
                case AggregateType.Monthly: return new DateTime(n.Year, n.Month, 1);
                default: throw new ArgumentOutOfRangeException();
            }
        }

        /// <summary>
        /// Returns the start of the period before the current one. Daily gives yesterday, and
        /// Monthly on any day of March gives February 1.
        /// </summary>
        DateTime NowValidSpanStart() {
            var n = this.NowSpanStart();
            switch (this.AggregateType) {
                case AggregateType.None: return n;
                case AggregateType.Daily: return n.AddDays(-1);
                case AggregateType.Weekly: return n.AddDays(-1).ToSunday();
                case AggregateType.Monthly: return n.AddMonths(-1);
                default: throw new ArgumentOutOfRangeException();
            }
        }

        void ValidateSpan() {
            var ssDay = this.NowSpanStart();
            // A start earlier than the current period is kept. A start in or after the current
            // period is pulled back to the previous period's start.
            if (ssDay.Equals(default(DateTime)) || this.SpanStart < ssDay) return;

            this.SpanStart = this.NowValidSpanStart();

        }

        protected override bool ReadInner(IniBase ini) => this.Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => this.Flow.Write(ini, all);

        public override void Validate() {
            this.ValidateSpan();
            this.SpanStart = this.AggregateType switch
            {
                AggregateType.Weekly => this.SpanStart.ToSunday(),
                AggregateType.Monthly => this.SpanStart.ToFirstDayOfMonth(),
                _ => this.SpanStart
            };
            this.SpanStart = this.SpanStart.Date;
            // The end is derived from the start, not kept. Weekly ends on the aligned week's
            // Saturday and Monthly on that month's last day. Daily and None end on the start day
            // itself, so any SpanEnd set before is overwritten.
            this.SpanEnd = this.AggregateType switch
            {
                AggregateType.Weekly => this.SpanStart.ToSaturday(),
                AggregateType.Monthly => this.SpanStart.ToLastDayOfMonth(),
                _ => this.SpanStart
            };
            this.SpanEnd = this.SpanEnd.Date;
        }
    }
}
